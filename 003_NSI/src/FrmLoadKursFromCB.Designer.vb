<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLoadKursFromCB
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

    Friend WithEvents lbDateEnd As System.Windows.Forms.Label
    Friend WithEvents lbDateBeg As System.Windows.Forms.Label
    Friend WithEvents GridKurs As System.Windows.Forms.DataGrid
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents tbDateEND As System.Windows.Forms.TextBox
    Friend WithEvents tbDateBEG As System.Windows.Forms.TextBox
    Friend WithEvents lbDateLastDownload As System.Windows.Forms.Label
    Friend WithEvents btnProxyTuner As System.Windows.Forms.Button
    Friend WithEvents lbDateLastCurs As System.Windows.Forms.Label
    Friend WithEvents lbDateCB As System.Windows.Forms.Label
    Friend WithEvents LbCount As System.Windows.Forms.Label
    Friend WithEvents chkLoadExistKOD As System.Windows.Forms.CheckBox
    Friend WithEvents chkLoadMinMaxDates As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbDateVK_UVED As System.Windows.Forms.Label
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents picShow As System.Windows.Forms.PictureBox
    Friend WithEvents picLoad As System.Windows.Forms.PictureBox
    Friend WithEvents GbUsl As System.Windows.Forms.GroupBox
    Friend WithEvents GbGridKurs As System.Windows.Forms.GroupBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmLoadKursFromCB))
        Me.GbUsl = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbDateEND = New System.Windows.Forms.TextBox()
        Me.lbDateEnd = New System.Windows.Forms.Label()
        Me.tbDateBEG = New System.Windows.Forms.TextBox()
        Me.lbDateBeg = New System.Windows.Forms.Label()
        Me.chkLoadMinMaxDates = New System.Windows.Forms.CheckBox()
        Me.chkLoadExistKOD = New System.Windows.Forms.CheckBox()
        Me.GridKurs = New System.Windows.Forms.DataGrid()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.lbDateLastDownload = New System.Windows.Forms.Label()
        Me.picShow = New System.Windows.Forms.PictureBox()
        Me.btnProxyTuner = New System.Windows.Forms.Button()
        Me.lbDateLastCurs = New System.Windows.Forms.Label()
        Me.lbDateCB = New System.Windows.Forms.Label()
        Me.lbDateVK_UVED = New System.Windows.Forms.Label()
        Me.LbCount = New System.Windows.Forms.Label()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.picLoad = New System.Windows.Forms.PictureBox()
        Me.GbGridKurs = New System.Windows.Forms.GroupBox()
        Me.GbUsl.SuspendLayout()
        CType(Me.GridKurs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GbUsl
        '
        Me.GbUsl.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.GbUsl.Controls.Add(Me.Label5)
        Me.GbUsl.Controls.Add(Me.tbDateEND)
        Me.GbUsl.Controls.Add(Me.lbDateEnd)
        Me.GbUsl.Controls.Add(Me.tbDateBEG)
        Me.GbUsl.Controls.Add(Me.lbDateBeg)
        Me.GbUsl.Controls.Add(Me.chkLoadMinMaxDates)
        Me.GbUsl.Controls.Add(Me.chkLoadExistKOD)
        Me.GbUsl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GbUsl.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GbUsl.Location = New System.Drawing.Point(8, 48)
        Me.GbUsl.Name = "GbUsl"
        Me.GbUsl.Size = New System.Drawing.Size(728, 112)
        Me.GbUsl.TabIndex = 1
        Me.GbUsl.TabStop = False
        Me.GbUsl.Text = "Условия отбора информации"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label5.Location = New System.Drawing.Point(8, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Диапазон дат курсов валют"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDateEND
        '
        Me.tbDateEND.Location = New System.Drawing.Point(368, 24)
        Me.tbDateEND.MaxLength = 10
        Me.tbDateEND.Name = "tbDateEND"
        Me.tbDateEND.Size = New System.Drawing.Size(128, 20)
        Me.tbDateEND.TabIndex = 3
        Me.tbDateEND.Text = ""
        '
        'lbDateEnd
        '
        Me.lbDateEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDateEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbDateEnd.Location = New System.Drawing.Point(344, 24)
        Me.lbDateEnd.Name = "lbDateEnd"
        Me.lbDateEnd.Size = New System.Drawing.Size(24, 16)
        Me.lbDateEnd.TabIndex = 4
        Me.lbDateEnd.Text = "по"
        Me.lbDateEnd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDateBEG
        '
        Me.tbDateBEG.Location = New System.Drawing.Point(192, 24)
        Me.tbDateBEG.MaxLength = 10
        Me.tbDateBEG.Name = "tbDateBEG"
        Me.tbDateBEG.Size = New System.Drawing.Size(128, 20)
        Me.tbDateBEG.TabIndex = 2
        Me.tbDateBEG.Text = ""
        '
        'lbDateBeg
        '
        Me.lbDateBeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDateBeg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbDateBeg.Location = New System.Drawing.Point(176, 24)
        Me.lbDateBeg.Name = "lbDateBeg"
        Me.lbDateBeg.Size = New System.Drawing.Size(8, 16)
        Me.lbDateBeg.TabIndex = 2
        Me.lbDateBeg.Text = "с"
        Me.lbDateBeg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkLoadMinMaxDates
        '
        Me.chkLoadMinMaxDates.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkLoadMinMaxDates.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLoadMinMaxDates.Location = New System.Drawing.Point(8, 48)
        Me.chkLoadMinMaxDates.Name = "chkLoadMinMaxDates"
        Me.chkLoadMinMaxDates.Size = New System.Drawing.Size(712, 32)
        Me.chkLoadMinMaxDates.TabIndex = 4
        Me.chkLoadMinMaxDates.Text = "Дополнительно ограничить указанный диапазон дат курсов валют самой ранней и самой" & _
        " поздней датой осуществления операции (документа)  в базе данных валютного контр" & _
        "оля "
        Me.chkLoadMinMaxDates.TextAlign = System.Drawing.ContentAlignment.TopLeft
        '
        'chkLoadExistKOD
        '
        Me.chkLoadExistKOD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkLoadExistKOD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLoadExistKOD.Location = New System.Drawing.Point(8, 80)
        Me.chkLoadExistKOD.Name = "chkLoadExistKOD"
        Me.chkLoadExistKOD.Size = New System.Drawing.Size(712, 24)
        Me.chkLoadExistKOD.TabIndex = 5
        Me.chkLoadExistKOD.Text = "Только  курсы валют  по валютам, используемым в базе данных валютного контроля"
        '
        'GridKurs
        '
        Me.GridKurs.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.GridKurs.CaptionVisible = False
        Me.GridKurs.DataMember = ""
        Me.GridKurs.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridKurs.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridKurs.Location = New System.Drawing.Point(16, 208)
        Me.GridKurs.Name = "GridKurs"
        Me.GridKurs.ReadOnly = True
        Me.GridKurs.Size = New System.Drawing.Size(712, 240)
        Me.GridKurs.TabIndex = 7
        '
        'btnShow
        '
        Me.btnShow.Anchor = (CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btnShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnShow.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnShow.Location = New System.Drawing.Point(552, 168)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(184, 24)
        Me.btnShow.TabIndex = 6
        Me.btnShow.Text = "Применить условия отбора"
        '
        'lbDateLastDownload
        '
        Me.lbDateLastDownload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDateLastDownload.ForeColor = System.Drawing.Color.Firebrick
        Me.lbDateLastDownload.Location = New System.Drawing.Point(8, 24)
        Me.lbDateLastDownload.Name = "lbDateLastDownload"
        Me.lbDateLastDownload.Size = New System.Drawing.Size(344, 16)
        Me.lbDateLastDownload.TabIndex = 0
        Me.lbDateLastDownload.Text = "Максимальная дата курсов валют в базе данных ВК УВЭД:"
        '
        'picShow
        '
        Me.picShow.Image = CType(resources.GetObject("picShow.Image"), System.Drawing.Image)
        Me.picShow.Location = New System.Drawing.Point(528, 168)
        Me.picShow.Name = "picShow"
        Me.picShow.Size = New System.Drawing.Size(16, 16)
        Me.picShow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picShow.TabIndex = 26
        Me.picShow.TabStop = False
        Me.picShow.Visible = False
        '
        'btnProxyTuner
        '
        Me.btnProxyTuner.Anchor = (CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.btnProxyTuner.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnProxyTuner.Image = CType(resources.GetObject("btnProxyTuner.Image"), System.Drawing.Image)
        Me.btnProxyTuner.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnProxyTuner.Location = New System.Drawing.Point(552, 16)
        Me.btnProxyTuner.Name = "btnProxyTuner"
        Me.btnProxyTuner.Size = New System.Drawing.Size(184, 24)
        Me.btnProxyTuner.TabIndex = 10
        Me.btnProxyTuner.Text = "      Настройки прокси-сервера"
        Me.btnProxyTuner.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbDateLastCurs
        '
        Me.lbDateLastCurs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDateLastCurs.ForeColor = System.Drawing.Color.Firebrick
        Me.lbDateLastCurs.Location = New System.Drawing.Point(8, 8)
        Me.lbDateLastCurs.Name = "lbDateLastCurs"
        Me.lbDateLastCurs.Size = New System.Drawing.Size(352, 16)
        Me.lbDateLastCurs.TabIndex = 0
        Me.lbDateLastCurs.Text = "Дата последней публикации курсов валют на сайте ЦБ России:"
        '
        'lbDateCB
        '
        Me.lbDateCB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDateCB.ForeColor = System.Drawing.Color.Firebrick
        Me.lbDateCB.Location = New System.Drawing.Point(360, 8)
        Me.lbDateCB.Name = "lbDateCB"
        Me.lbDateCB.Size = New System.Drawing.Size(68, 16)
        Me.lbDateCB.TabIndex = 0
        '
        'lbDateVK_UVED
        '
        Me.lbDateVK_UVED.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDateVK_UVED.ForeColor = System.Drawing.Color.Firebrick
        Me.lbDateVK_UVED.Location = New System.Drawing.Point(360, 24)
        Me.lbDateVK_UVED.Name = "lbDateVK_UVED"
        Me.lbDateVK_UVED.Size = New System.Drawing.Size(68, 16)
        Me.lbDateVK_UVED.TabIndex = 0
        '
        'LbCount
        '
        Me.LbCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LbCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.LbCount.Location = New System.Drawing.Point(16, 448)
        Me.LbCount.Name = "LbCount"
        Me.LbCount.Size = New System.Drawing.Size(712, 14)
        Me.LbCount.TabIndex = 33
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles))
        Me.btnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnLoad.Image = CType(resources.GetObject("btnLoad.Image"), System.Drawing.Image)
        Me.btnLoad.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnLoad.Location = New System.Drawing.Point(8, 480)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(184, 24)
        Me.btnLoad.TabIndex = 8
        Me.btnLoad.Text = "Загрузить курсы валют"
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
        Me.BtnExit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnExit.Location = New System.Drawing.Point(552, 480)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(184, 24)
        Me.BtnExit.TabIndex = 9
        Me.BtnExit.Text = "Выход"
        '
        'picLoad
        '
        Me.picLoad.Anchor = (CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles))
        Me.picLoad.Image = CType(resources.GetObject("picLoad.Image"), System.Drawing.Image)
        Me.picLoad.Location = New System.Drawing.Point(200, 480)
        Me.picLoad.Name = "picLoad"
        Me.picLoad.Size = New System.Drawing.Size(16, 16)
        Me.picLoad.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picLoad.TabIndex = 36
        Me.picLoad.TabStop = False
        Me.picLoad.Visible = False
        '
        'GbGridKurs
        '
        Me.GbGridKurs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GbGridKurs.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GbGridKurs.Location = New System.Drawing.Point(8, 192)
        Me.GbGridKurs.Name = "GbGridKurs"
        Me.GbGridKurs.Size = New System.Drawing.Size(728, 280)
        Me.GbGridKurs.TabIndex = 7
        Me.GbGridKurs.TabStop = False
        Me.GbGridKurs.Text = "Курсы валют по датам для загрузки"
        '
        'FrmLoadKursFromCB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(744, 515)
        Me.Controls.Add(Me.LbCount)
        Me.Controls.Add(Me.GridKurs)
        Me.Controls.Add(Me.GbGridKurs)
        Me.Controls.Add(Me.picLoad)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.lbDateVK_UVED)
        Me.Controls.Add(Me.lbDateCB)
        Me.Controls.Add(Me.lbDateLastCurs)
        Me.Controls.Add(Me.btnProxyTuner)
        Me.Controls.Add(Me.picShow)
        Me.Controls.Add(Me.lbDateLastDownload)
        Me.Controls.Add(Me.GbUsl)
        Me.Controls.Add(Me.btnShow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLoadKursFromCB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Загрузка курсов валют по датам с сайта ЦБ России"
        Me.GbUsl.ResumeLayout(False)
        CType(Me.GridKurs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
