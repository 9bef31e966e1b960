Namespace VELVATIX
Partial Public Class FrmISPOLNEN
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GridISPOLNEN As System.Windows.Forms.DataGrid
    Friend WithEvents CntMnuIspolnen As System.Windows.Forms.ContextMenu
    Friend WithEvents MnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents MnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuFindL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_User As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Default As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTunGrid_Mod As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmISPOLNEN))
        Me.GridISPOLNEN = New System.Windows.Forms.DataGrid()
        Me.CntMnuIspolnen = New System.Windows.Forms.ContextMenu()
        Me.MnuAdd = New System.Windows.Forms.MenuItem()
        Me.MnuEdit = New System.Windows.Forms.MenuItem()
        Me.MnuDel = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MnuFindL = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid_User = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid_Default = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MnuTunGrid_Mod = New System.Windows.Forms.MenuItem()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        CType(Me.GridISPOLNEN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'GridISPOLNEN
        Me.GridISPOLNEN.AlternatingBackColor = System.Drawing.Color.Silver
        Me.GridISPOLNEN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridISPOLNEN.BackColor = System.Drawing.Color.White
        Me.GridISPOLNEN.CaptionBackColor = System.Drawing.Color.Maroon
        Me.GridISPOLNEN.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridISPOLNEN.CaptionForeColor = System.Drawing.Color.White
        Me.GridISPOLNEN.CaptionVisible = False
        Me.GridISPOLNEN.ContextMenu = Me.CntMnuIspolnen
        Me.GridISPOLNEN.DataMember = ""
        Me.GridISPOLNEN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridISPOLNEN.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridISPOLNEN.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridISPOLNEN.LinkColor = System.Drawing.Color.Maroon
        Me.GridISPOLNEN.Location = New System.Drawing.Point(0, 0)
        Me.GridISPOLNEN.Name = "GridISPOLNEN"
        Me.GridISPOLNEN.ParentRowsBackColor = System.Drawing.Color.Silver
        Me.GridISPOLNEN.ParentRowsForeColor = System.Drawing.Color.Black
        Me.GridISPOLNEN.PreferredRowHeight = 19
        Me.GridISPOLNEN.ReadOnly = True
        Me.GridISPOLNEN.SelectionBackColor = System.Drawing.Color.Maroon
        Me.GridISPOLNEN.SelectionForeColor = System.Drawing.Color.White
        Me.GridISPOLNEN.Size = New System.Drawing.Size(527, 248)
        Me.GridISPOLNEN.TabIndex = 3
        'CntMnuIspolnen
        Me.CntMnuIspolnen.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuAdd, Me.MnuEdit, Me.MnuDel, Me.MenuItem4, Me.MnuFindL, Me.MenuItem1, Me.MnuTunGrid})
        'MnuAdd
        Me.MnuAdd.Index = 0
        Me.MnuAdd.Text = "Добавить"
        'MnuEdit
        Me.MnuEdit.Index = 1
        Me.MnuEdit.Text = "Изменить"
        'MnuDel
        Me.MnuDel.Index = 2
        Me.MnuDel.Text = "Удалить"
        'MenuItem4
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "-"
        'MnuFindL
        Me.MnuFindL.Index = 4
        Me.MnuFindL.Text = "Поиск локальный"
        'MenuItem1
        Me.MenuItem1.Index = 5
        Me.MenuItem1.Text = "-"
        'MnuTunGrid
        Me.MnuTunGrid.Index = 6
        Me.MnuTunGrid.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MnuTunGrid_User, Me.MnuTunGrid_Default, Me.MenuItem2, Me.MnuTunGrid_Mod})
        Me.MnuTunGrid.Text = "Настройка формы"
        'MnuTunGrid_User
        Me.MnuTunGrid_User.Checked = True
        Me.MnuTunGrid_User.Index = 0
        Me.MnuTunGrid_User.Text = "Пользовательская"
        'MnuTunGrid_Default
        Me.MnuTunGrid_Default.Index = 1
        Me.MnuTunGrid_Default.Text = "По умолчанию"
        'MenuItem2
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        'MnuTunGrid_Mod
        Me.MnuTunGrid_Mod.Index = 3
        Me.MnuTunGrid_Mod.Text = "Изменить пользовательскую настройку"
        'StatusBar1
        Me.StatusBar1.Location = New System.Drawing.Point(0, 250)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(527, 22)
        Me.StatusBar1.TabIndex = 4
        'StatusBarPanel1
        Me.StatusBarPanel1.MinWidth = 0
        Me.StatusBarPanel1.Width = 0
        'FrmISPOLNEN
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(527, 272)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.GridISPOLNEN)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmISPOLNEN"
        Me.Tag = "FrmISPOLNEN"
        Me.Text = "Сведения об исполнении обязательств иным способом"
        CType(Me.GridISPOLNEN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
