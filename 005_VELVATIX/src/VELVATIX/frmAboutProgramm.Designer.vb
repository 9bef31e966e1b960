Namespace VELVATIX
Partial Class FrmAboutProgramm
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

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblServerVer As System.Windows.Forms.Label
    Friend WithEvents lblKlientVer As System.Windows.Forms.Label
    Friend WithEvents Link As System.Windows.Forms.LinkLabel
    Friend WithEvents GB_Keys As System.Windows.Forms.GroupBox
    Friend WithEvents LbCountKeys As System.Windows.Forms.Label
    Friend WithEvents gridKeys As System.Windows.Forms.DataGrid
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblDB As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmAboutProgramm))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Link = New System.Windows.Forms.LinkLabel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblKlientVer = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblServerVer = New System.Windows.Forms.Label
        Me.GB_Keys = New System.Windows.Forms.GroupBox
        Me.LbCountKeys = New System.Windows.Forms.Label
        Me.gridKeys = New System.Windows.Forms.DataGrid
        Me.Label4 = New System.Windows.Forms.Label
        Me.LblDB = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GB_Keys.SuspendLayout()
        CType(Me.gridKeys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(496, 51)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(48, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Валютный контроль Участника ВЭД ( ВК УВЭД )"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(128, 88)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(152, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "версия клиентской части : "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(7, 64)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(33, 32)
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Link)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 335)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 56)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Техническая поддержка "
        '
        'Link
        '
        Me.Link.LinkColor = System.Drawing.Color.Blue
        Me.Link.Location = New System.Drawing.Point(184, 32)
        Me.Link.Name = "Link"
        Me.Link.Size = New System.Drawing.Size(108, 13)
        Me.Link.TabIndex = 19
        Me.Link.TabStop = True
        Me.Link.Text = "WWW.VENDOR.EXAMPLE"
        Me.Link.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(184, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 16)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "VK_UVED@PARTNER.EXAMPLE"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(128, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(48, 13)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "сайт"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(128, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(48, 12)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "e-mail"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnOK.Location = New System.Drawing.Point(352, 399)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(93, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Tag = ""
        Me.btnOK.Text = "Закрыть"
        '
        'lblKlientVer
        '
        Me.lblKlientVer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblKlientVer.Location = New System.Drawing.Point(304, 88)
        Me.lblKlientVer.Name = "lblKlientVer"
        Me.lblKlientVer.Size = New System.Drawing.Size(136, 16)
        Me.lblKlientVer.TabIndex = 16
        Me.lblKlientVer.Tag = ""
        Me.lblKlientVer.Text = "gCurVersionNumber"
        Me.lblKlientVer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(128, 104)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 16)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "версия  серверной части : "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblServerVer
        '
        Me.lblServerVer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblServerVer.Location = New System.Drawing.Point(304, 104)
        Me.lblServerVer.Name = "lblServerVer"
        Me.lblServerVer.Size = New System.Drawing.Size(136, 16)
        Me.lblServerVer.TabIndex = 18
        Me.lblServerVer.Text = "<нет>"
        Me.lblServerVer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GB_Keys
        '
        Me.GB_Keys.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB_Keys.Controls.Add(Me.LbCountKeys)
        Me.GB_Keys.Controls.Add(Me.gridKeys)
        Me.GB_Keys.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.GB_Keys.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GB_Keys.Location = New System.Drawing.Point(8, 144)
        Me.GB_Keys.Name = "GB_Keys"
        Me.GB_Keys.Size = New System.Drawing.Size(440, 184)
        Me.GB_Keys.TabIndex = 0
        Me.GB_Keys.TabStop = False
        Me.GB_Keys.Text = "Срок действия ключей программного средства"
        '
        'LbCountKeys
        '
        Me.LbCountKeys.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LbCountKeys.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCountKeys.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCountKeys.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LbCountKeys.Location = New System.Drawing.Point(8, 160)
        Me.LbCountKeys.Name = "LbCountKeys"
        Me.LbCountKeys.Size = New System.Drawing.Size(424, 16)
        Me.LbCountKeys.TabIndex = 31
        '
        'gridKeys
        '
        Me.gridKeys.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridKeys.CaptionVisible = False
        Me.gridKeys.DataMember = ""
        Me.gridKeys.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridKeys.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridKeys.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridKeys.Location = New System.Drawing.Point(8, 16)
        Me.gridKeys.Name = "gridKeys"
        Me.gridKeys.ReadOnly = True
        Me.gridKeys.Size = New System.Drawing.Size(424, 144)
        Me.gridKeys.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(128, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(152, 16)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "база  данных : "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblDB
        '
        Me.LblDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LblDB.Location = New System.Drawing.Point(304, 120)
        Me.LblDB.Name = "LblDB"
        Me.LblDB.Size = New System.Drawing.Size(136, 16)
        Me.LblDB.TabIndex = 24
        Me.LblDB.Text = "gDataBaseName"
        Me.LblDB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmAboutProgramm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(458, 431)
        Me.Controls.Add(Me.LblDB)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GB_Keys)
        Me.Controls.Add(Me.lblServerVer)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblKlientVer)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.7!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAboutProgramm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "О программе"
        Me.GroupBox1.ResumeLayout(False)
        Me.GB_Keys.ResumeLayout(False)
        CType(Me.gridKeys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
