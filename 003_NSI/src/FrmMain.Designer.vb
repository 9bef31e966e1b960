Partial Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuVALW As System.Windows.Forms.MenuItem
    Friend WithEvents MnuVALUTA As System.Windows.Forms.MenuItem
    Friend WithEvents MnuKTAM As System.Windows.Forms.MenuItem
    Friend WithEvents MnuOKSMT As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuBIK As System.Windows.Forms.MenuItem
    Friend WithEvents MnuSWIFT As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuVIDOP As System.Windows.Forms.MenuItem
    Friend WithEvents MnuVIDOB As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPOGASHEN As System.Windows.Forms.MenuItem
    Friend WithEvents MnuConfirm_Doc As System.Windows.Forms.MenuItem
    Friend WithEvents MnuIZMEN_ZADOL As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLIBOR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuVID_KONTR As System.Windows.Forms.MenuItem
    Friend WithEvents MnuVID_USLUG As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuWindow As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarAdd As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarEdit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSpace1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarFind As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSpace2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarLoadKurs As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarLoadNSIFromDBF As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarSpace3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents CMLoadKurs As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuLoadKursFromCB As System.Windows.Forms.MenuItem
    Friend WithEvents MnuLoadKursFromDBF As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuVALW = New System.Windows.Forms.MenuItem
        Me.MnuVALUTA = New System.Windows.Forms.MenuItem
        Me.MnuKTAM = New System.Windows.Forms.MenuItem
        Me.MnuOKSMT = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MnuBIK = New System.Windows.Forms.MenuItem
        Me.MnuSWIFT = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MnuVIDOP = New System.Windows.Forms.MenuItem
        Me.MnuVIDOB = New System.Windows.Forms.MenuItem
        Me.MnuPOGASHEN = New System.Windows.Forms.MenuItem
        Me.MnuConfirm_Doc = New System.Windows.Forms.MenuItem
        Me.MnuIZMEN_ZADOL = New System.Windows.Forms.MenuItem
        Me.MnuLIBOR = New System.Windows.Forms.MenuItem
        Me.MnuVID_KONTR = New System.Windows.Forms.MenuItem
        Me.MnuVID_USLUG = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MnuExit = New System.Windows.Forms.MenuItem
        Me.MnuWindow = New System.Windows.Forms.MenuItem
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarAdd = New System.Windows.Forms.ToolBarButton
        Me.ToolBarEdit = New System.Windows.Forms.ToolBarButton
        Me.ToolBarDelete = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSpace1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarFind = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSpace2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarLoadKurs = New System.Windows.Forms.ToolBarButton
        Me.ToolBarLoadNSIFromDBF = New System.Windows.Forms.ToolBarButton
        Me.ToolBarSpace3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarExit = New System.Windows.Forms.ToolBarButton
        Me.CMLoadKurs = New System.Windows.Forms.ContextMenu
        Me.MnuLoadKursFromCB = New System.Windows.Forms.MenuItem
        Me.MnuLoadKursFromDBF = New System.Windows.Forms.MenuItem
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MnuWindow})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuVALW, Me.MnuVALUTA, Me.MnuKTAM, Me.MnuOKSMT, Me.MenuItem2, Me.MnuBIK, Me.MnuSWIFT, Me.MenuItem3, Me.MnuVIDOP, Me.MnuVIDOB, Me.MnuPOGASHEN, Me.MnuConfirm_Doc, Me.MnuIZMEN_ZADOL, Me.MnuLIBOR, Me.MnuVID_KONTR, Me.MnuVID_USLUG, Me.MenuItem4, Me.MnuExit})
        Me.MenuItem1.Text = "Справочники"
        '
        'MnuVALW
        '
        Me.MnuVALW.Index = 0
        Me.MnuVALW.Text = "Перечень валют"
        '
        'MnuVALUTA
        '
        Me.MnuVALUTA.Index = 1
        Me.MnuVALUTA.Text = "Курсы валют по датам"
        '
        'MnuKTAM
        '
        Me.MnuKTAM.Index = 2
        Me.MnuKTAM.Text = "Таможенные органы России и их подразделения"
        '
        'MnuOKSMT
        '
        Me.MnuOKSMT.Index = 3
        Me.MnuOKSMT.Text = "Страны мира"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'MnuBIK
        '
        Me.MnuBIK.Index = 5
        Me.MnuBIK.Text = "Справочник БИК"
        '
        'MnuSWIFT
        '
        Me.MnuSWIFT.Index = 6
        Me.MnuSWIFT.Text = "Справочник СВИФТ"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 7
        Me.MenuItem3.Text = "-"
        '
        'MnuVIDOP
        '
        Me.MnuVIDOP.Index = 8
        Me.MnuVIDOP.Text = "Перечень валютных и иных операций"
        '
        'MnuVIDOB
        '
        Me.MnuVIDOB.Index = 9
        Me.MnuVIDOB.Text = "Виды обеспечения"
        '
        'MnuPOGASHEN
        '
        Me.MnuPOGASHEN.Index = 10
        Me.MnuPOGASHEN.Text = "Коды срока погашения суммы"
        '
        'MnuConfirm_Doc
        '
        Me.MnuConfirm_Doc.Index = 11
        Me.MnuConfirm_Doc.Text = "Виды подтверждающих документов"
        '
        'MnuIZMEN_ZADOL
        '
        Me.MnuIZMEN_ZADOL.Index = 12
        Me.MnuIZMEN_ZADOL.Text = "Виды оснований изменения задолженности"
        '
        'MnuLIBOR
        '
        Me.MnuLIBOR.Index = 13
        Me.MnuLIBOR.Text = "Коды ЛИБОР"
        '
        'MnuVID_KONTR
        '
        Me.MnuVID_KONTR.Index = 14
        Me.MnuVID_KONTR.Text = "Виды контракта"
        '
        'MnuVID_USLUG
        '
        Me.MnuVID_USLUG.Index = 15
        Me.MnuVID_USLUG.Text = "Виды работ, услуг, результатов интеллектуальной деятельности"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 16
        Me.MenuItem4.Text = "-"
        '
        'MnuExit
        '
        Me.MnuExit.Index = 17
        Me.MnuExit.Text = "Выход"
        '
        'MnuWindow
        '
        Me.MnuWindow.Index = 1
        Me.MnuWindow.MdiList = True
        Me.MnuWindow.Text = "Окно"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 305)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(720, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 1
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.ToolTipText = "Текущий номер записи"
        Me.StatusBarPanel1.Width = 720
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarAdd, Me.ToolBarEdit, Me.ToolBarDelete, Me.ToolBarSpace1, Me.ToolBarFind, Me.ToolBarSpace2, Me.ToolBarLoadKurs, Me.ToolBarLoadNSIFromDBF, Me.ToolBarSpace3, Me.ToolBarExit})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.ToolBar1.Size = New System.Drawing.Size(720, 28)
        Me.ToolBar1.TabIndex = 3
        '
        'ToolBarAdd
        '
        Me.ToolBarAdd.Enabled = False
        Me.ToolBarAdd.Text = "Добавить"
        Me.ToolBarAdd.ToolTipText = "Добавить"
        '
        'ToolBarEdit
        '
        Me.ToolBarEdit.Enabled = False
        Me.ToolBarEdit.Text = "Изменить"
        Me.ToolBarEdit.ToolTipText = "Коррекция"
        '
        'ToolBarDelete
        '
        Me.ToolBarDelete.Enabled = False
        Me.ToolBarDelete.Text = "Удалить"
        Me.ToolBarDelete.ToolTipText = "Удалить"
        '
        'ToolBarSpace1
        '
        Me.ToolBarSpace1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarFind
        '
        Me.ToolBarFind.Enabled = False
        Me.ToolBarFind.Text = "Поиск"
        Me.ToolBarFind.ToolTipText = "Поиск по контексту в текущей колонке"
        '
        'ToolBarSpace2
        '
        Me.ToolBarSpace2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarLoadKurs
        '
        Me.ToolBarLoadKurs.DropDownMenu = Me.CMLoadKurs
        Me.ToolBarLoadKurs.Enabled = False
        Me.ToolBarLoadKurs.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarLoadKurs.Text = "Загрузка курсов"
        Me.ToolBarLoadKurs.ToolTipText = "Загрузка курсов валют с сайта ЦБ России"
        '
        'ToolBarLoadNSIFromDBF
        '
        Me.ToolBarLoadNSIFromDBF.Enabled = False
        Me.ToolBarLoadNSIFromDBF.Text = "Загрузка из DBF"
        Me.ToolBarLoadNSIFromDBF.ToolTipText = "Загрузка справочника из DBF-файла"
        '
        'ToolBarSpace3
        '
        Me.ToolBarSpace3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarExit
        '
        Me.ToolBarExit.Text = "Выход"
        Me.ToolBarExit.ToolTipText = "Выход"
        '
        'CMLoadKurs
        '
        Me.CMLoadKurs.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuLoadKursFromCB, Me.MnuLoadKursFromDBF})
        '
        'MnuLoadKursFromCB
        '
        Me.MnuLoadKursFromCB.Index = 0
        Me.MnuLoadKursFromCB.Text = "С сайта ЦБ России ..."
        '
        'MnuLoadKursFromDBF
        '
        Me.MnuLoadKursFromDBF.Index = 1
        Me.MnuLoadKursFromDBF.Text = "Из DBF-файла ..."
        '
        'FrmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(720, 327)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "FrmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Нормативно-справочная информация"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
