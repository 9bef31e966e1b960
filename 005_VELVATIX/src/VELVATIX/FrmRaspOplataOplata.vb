Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.OleDb
Imports VELVATIX.Const_100
Imports VELVATIX.HelpClass_100
Imports System.Windows.Forms.DataGrid
Imports System.IO.Path
Imports System.Exception
Namespace VELVATIX
Partial Public Class FrmRaspOplataOplata
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent runs, so setup code that touches
    ''' controls belongs after that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        HoldTabPagesTillLoad(Me)

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is False on the finalizer path, where other managed objects may already be
        ' gone, so the component container is released only on an explicit Dispose.
        If disposing Then
            ' The container can be Nothing when the designer created no component that needed it.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call comes last so the form's own handle and child controls are torn down after
        ' the components they may rely on.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Win Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTipKODD As System.Windows.Forms.ToolTip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GBoxRaspred As System.Windows.Forms.GroupBox
    Friend WithEvents TxtRasp_VALK As System.Windows.Forms.TextBox
    Friend WithEvents TxtRasp_SUMK_Ostatok As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TxtRasp_SUMK_Raspred_All As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TabPageAuto As System.Windows.Forms.TabPage
    Friend WithEvents TabPageHand As System.Windows.Forms.TabPage
    Friend WithEvents GridHandRasp As System.Windows.Forms.DataGrid
    Friend WithEvents LbCountHandRasp As System.Windows.Forms.Label
    Friend WithEvents TxtSumCancelRasp As System.Windows.Forms.TextBox
    Friend WithEvents GridHandNotRasp As System.Windows.Forms.DataGrid
    Friend WithEvents LbCountHandNotRasp As System.Windows.Forms.Label
    Friend WithEvents btnHandCancel As System.Windows.Forms.Button
    Friend WithEvents btnHandRasp As System.Windows.Forms.Button
    Friend WithEvents GridAutoRasp As System.Windows.Forms.DataGrid
    Friend WithEvents LbCountAutoRasp As System.Windows.Forms.Label
    Friend WithEvents btnAutoCancel As System.Windows.Forms.Button
    Friend WithEvents GridAutoNotRasp As System.Windows.Forms.DataGrid
    Friend WithEvents LbCountAutoNotRasp As System.Windows.Forms.Label
    Friend WithEvents btnAutoRasp As System.Windows.Forms.Button
    Friend WithEvents btnSelectRasp As System.Windows.Forms.Button
    Friend WithEvents TxtSumRasp As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
#End Region


    ''' <summary>
    ''' Shared, so one value serves every open instance of this form and survives after the form is
    ''' closed; a new instance sees the previous value unless it is reset.
    ''' </summary>
    Public Shared OPL_ID_Saved As Integer = 0 'Если = 0 DOG не сохранен в БД, иначе сохранен. (Сохраняется при нажатии apply -записали перешли на вкладка в режиме корректировки)
    ''' <summary>
    ''' Shared like OPL_ID_Saved, with the same lifetime across instances.
    ''' </summary>
    Public Shared RESIDENT_ID_Saved As Integer = 0 'Если = 0 DOG не сохранен в БД, иначе сохранен. (Сохраняется при нажатии apply -записали перешли на вкладка в режиме корректировки)
    ''' <summary>
    ''' Instance fields, unlike the two above, start at 0 for each new form.
    ''' </summary>
    Private DOG_ID_Saved As Integer = 0 'Если = 0 ПС не сохранен в БД, иначе сохранен.
    Private PS_ID_Saved As Integer = 0 'Если = 0 ПС не сохранен в БД, иначе сохранен.

    Private tsAutoR As DataGridTableStyle 'Полный стиль DataGrid CancelPaimentStyle для редактирования
    Private tsAutoRColumnsCount As Integer = 0 'Количество колонок в стиле первоначального DataGrid (Для GridRasp таблица есть также в Const_200)

    Private tsAutoNR As DataGridTableStyle 'Полный стиль DataGrid CancelPaimentStyle для редактирования
    Private tsAutoNRColumnsCount As Integer = 0 'Количество колонок в стиле первоначального DataGrid

    Private tsHandR As DataGridTableStyle 'Полный стиль DataGrid CancelPaimentStyle для редактирования
    Private tsHandRColumnsCount As Integer = 0 'Количество колонок в стиле первоначального DataGrid

    Private tsHandNR As DataGridTableStyle 'Полный стиль DataGrid CancelPaimentStyle для редактирования
    Private tsHandNRColumnsCount As Integer = 0 'Количество колонок в стиле первоначального DataGrid

    Private GridsRaspRowCount As Integer = 0 'Количество строк в гриде Распред
    Private GridsNotRaspRowCount As Integer = 0 'Количество строк в гриде не Распред

    ''' <summary>
    ''' Field initializers run right after MyBase.New(), so these data sets already exist when
    ''' InitializeComponent and any later binding code run.
    ''' </summary>
    Private DS_AutoRasp As New DataSet
    Private DS_AutoNotRasp As New DataSet
    Private DS_HandRasp As New DataSet
    Private DS_HandNotRasp As New DataSet

    Private intCountPForAction As Integer 'Количество позиций участвующих в массовом применении
    Private intCountPFinishedOK As Integer  'Количество позиций участвующих в массовом применении прошедших верификаци, сохраненных в БД
    Private intCountPFinishedBAD As Integer 'Количество позиций участвующих в массовом применении не прошедших верификаци, не сохраненных в БД
    Private blnStopAction As Boolean = False 'Если False продолжать иначе остановить операцию...

    ''' <summary>
    ''' Decimal keeps base-ten money amounts exact, where Double would add rounding drift when sums
    ''' are added or subtracted.
    ''' </summary>
    Private strSUMMA_ITOGO As Decimal = 0 'Для хранения сумм (электронного и финанасового документов)


    Private intTYPE_Oplata As Integer = 0 'Для идентификации, которая мы операция(АК/НАЛ ДИРЕКЦИЯ(01) и тд)
End Class
End Namespace
