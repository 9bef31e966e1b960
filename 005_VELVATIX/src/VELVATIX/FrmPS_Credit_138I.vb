' Declares the fields of a partial Windows Forms form: the designer-managed controls and a set of
' class-level references. The controls are Friend WithEvents fields, so any part of this partial
' class can attach handlers to them with Handles clauses, and code elsewhere in the assembly can
' read them. The Shared fields put text boxes, grids, grid styles and buttons at class level. Code
' can reach them without a form instance, but each holds one value for the whole application
' rather than one per open form. The three private Integer IDs are the only per-instance state and
' start at 0.
Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Holds the form's non-visual components, such as a ToolTip, so that disposing this container
    ''' also disposes them; it stays Nothing if nothing is ever added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means handlers declared with Handles on this field follow the field: assigning a
    ''' different Label to it unhooks the old control and hooks the new one automatically.
    ''' </summary>
    Friend WithEvents lbN_PS_MOD As System.Windows.Forms.Label
    Friend WithEvents btnAddDOG_NPP As System.Windows.Forms.Button
    Friend WithEvents btnAddDOG_ID As System.Windows.Forms.Button
    Friend WithEvents btnEditDogovor As System.Windows.Forms.Button
    Friend WithEvents tbD_PRED_PEREOF As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbO_CLOSE As System.Windows.Forms.ComboBox
    Friend WithEvents LblProjectPS As System.Windows.Forms.Label
    Friend WithEvents ChbPriz_Project As System.Windows.Forms.CheckBox
    Friend WithEvents BtnRekvFromSprav As System.Windows.Forms.Button
    Friend WithEvents tbKodContract As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tbKod As System.Windows.Forms.TextBox
    Friend WithEvents tbCountry As System.Windows.Forms.TextBox
    Friend WithEvents gbDOGOVOR_IN_PART As System.Windows.Forms.GroupBox
    Friend WithEvents tbRezerv As System.Windows.Forms.TextBox
    Friend WithEvents tbRegN2 As System.Windows.Forms.TextBox
    Friend WithEvents tbRegN1 As System.Windows.Forms.TextBox
    Friend WithEvents tbKPP As System.Windows.Forms.TextBox
    Friend WithEvents tbOGRN As System.Windows.Forms.TextBox
    Friend WithEvents tbOffice As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbKorpus As System.Windows.Forms.TextBox
    Friend WithEvents tbHouse As System.Windows.Forms.TextBox
    Friend WithEvents tbStreet As System.Windows.Forms.TextBox
    Friend WithEvents tbPunkt As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This is the older DataGrid, not DataGridView; it gets its column layout from
    ''' DataGridTableStyle objects added to its TableStyles collection rather than from its own
    ''' column list.
    ''' </summary>
    Friend WithEvents gridZADOL As System.Windows.Forms.DataGrid
    Friend WithEvents tbCity As System.Windows.Forms.TextBox
    Friend WithEvents tbRegion As System.Windows.Forms.TextBox
    Friend WithEvents tbSub As System.Windows.Forms.TextBox
    Friend WithEvents tbNameR As System.Windows.Forms.TextBox
    Friend WithEvents TabResidentRekvizit As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents tbD_PRED As System.Windows.Forms.TextBox
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbINN As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents tbNameP As System.Windows.Forms.TextBox
    Friend WithEvents tbN_PS As System.Windows.Forms.TextBox
    Friend WithEvents tbD_DOPSOGL As System.Windows.Forms.TextBox
    Friend WithEvents tbN_DOPSOGL As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnFindDOGOVOR As System.Windows.Forms.Button
    Friend WithEvents cmbF2_R62_G1 As System.Windows.Forms.ComboBox
    Friend WithEvents PnlZadol As System.Windows.Forms.Panel
    Friend WithEvents btnDelZadol As System.Windows.Forms.Button
    Friend WithEvents btnEditZadol As System.Windows.Forms.Button
    Friend WithEvents btnAddZadol As System.Windows.Forms.Button
    Friend WithEvents LblZadol As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents tbF2_R62_G3_DATE As System.Windows.Forms.TextBox
    Friend WithEvents LblD_UnLoad As System.Windows.Forms.Label
    Friend WithEvents tbD_UnLoad As System.Windows.Forms.TextBox
    Friend WithEvents BtnClrD_UnLoad As System.Windows.Forms.Button
    Friend WithEvents TabIn_PartnerRekvizit As System.Windows.Forms.TabPage
    Friend WithEvents TabContractRekvizit As System.Windows.Forms.TabPage
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbKodContract As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbListInPartner As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbVID_USLUG As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' One ToolTip serves many controls; each control gets its own text through SetToolTip on this
    ''' single instance.
    ''' </summary>
    Friend WithEvents TTKodUsl As System.Windows.Forms.ToolTip
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents cmbBanks As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnAddBank As System.Windows.Forms.Button
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button

#End Region

#Region "Переменные"

    ''' <summary>
    ''' As plain Integer fields, these IDs are 0 until something assigns them, so 0 is what an unset
    ''' ID looks like to any check on them.
    ''' </summary>
    Private CurUpolnomBID As Integer      'ID  Уполномоченного банка
    Private CurUpolnomR1ID As Integer     'ID 1 Уполномоченного R1
    Private CurUpolnomR2ID As Integer     'ID 2 Уполномоченного R2

    ''' <summary>
    ''' Because this field is Shared, every instance of the form and any other code read the same
    ''' reference. It is Nothing until assigned, and a later assignment replaces the earlier one for
    ''' all readers.
    ''' </summary>
    Public Shared KodContract As TextBox        'Код договора 

    ''' <summary>
    ''' Like KodContract, these date boxes are class-level, so reading .Text before they are
    ''' assigned raises NullReferenceException.
    ''' </summary>
    Public Shared D_PS As TextBox               'Дата ПС
    Public Shared D_CLOSE As TextBox            'Дата закрытия

    'Для работы с базой

    'Для проверок

    Public Shared FGridOPLATA As System.Windows.Forms.DataGrid                   'Таблица с Оплатами в рамках свидетельства
    ''' <summary>
    ''' A table style takes effect only after it is added to the grid's TableStyles and its
    ''' MappingName equals the name of the bound table or list. Otherwise the DataGrid falls back to
    ''' its default columns.
    ''' </summary>
    Public Shared tsGridOPLATA As System.Windows.Forms.DataGridTableStyle        'Стиль Таблицы с Оплатами в рамках свидетельства

    ''' <summary>
    ''' The same grid-and-style pairing as for payments applies here. A style with a mismatched
    ''' MappingName is silently ignored.
    ''' </summary>
    Public Shared FGridSPR_CONFIRM As System.Windows.Forms.DataGrid                   'Таблица Подтверждающими документами
    Public Shared tsGridSPR_CONFIRM As System.Windows.Forms.DataGridTableStyle        'Стиль Таблицы Подтверждающими документами

    'Задолженность
    Public Shared FGridZadol As System.Windows.Forms.DataGrid                   'Таблица Задолженности
    ''' <summary>
    ''' These Shared button references are separate from the instance fields btnAddZadol,
    ''' btnEditZadol and btnDelZadol. They refer to the same controls only if they are assigned from
    ''' them, so code using one set does not see the other.
    ''' </summary>
    Public Shared FBtnAddZadol As System.Windows.Forms.Button                   'Кнопка Добавления Задолженности
    Public Shared FBtnEditZadol As System.Windows.Forms.Button                  'Кнопка Редактирования Задолженности
    Public Shared FBtnDelZadol As System.Windows.Forms.Button                   'Кнопка Удаления Задолженности

#End Region

#Region "Переменные для хранения Информации о заполнении полей"
#End Region

End Class
End Namespace
