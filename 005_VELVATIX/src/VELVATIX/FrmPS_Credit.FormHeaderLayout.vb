Imports System.Data.SqlClient
Imports System
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Color
Imports System.Math
Imports VELVATIX.WebReferenceRegNomer
Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

#Region "Код, сгенерированный конструктором форм Windows "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPS_Credit))
        '
        'Label14
        '
        Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label14.Location = New System.Drawing.Point(8, 104)
        Label14.Name = "Label14"
        Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label14.Size = New System.Drawing.Size(144, 16)
        Label14.TabIndex = 40
        Label14.Text = "Паспорт сделки от"
        Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbD_PS
        '
        tbD_PS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        tbD_PS.Location = New System.Drawing.Point(152, 104)
        tbD_PS.MaxLength = 10
        tbD_PS.Name = "tbD_PS"
        tbD_PS.Size = New System.Drawing.Size(112, 20)
        tbD_PS.TabIndex = 5
        tbD_PS.Text = ""
        '
        'Label81
        '
        Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Label81.Location = New System.Drawing.Point(288, 104)
        Label81.Name = "Label81"
        Label81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label81.Size = New System.Drawing.Size(24, 16)
        Label81.TabIndex = 42
        Label81.Text = "№"
        Label81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TTKodUsl
        '
        TTKodUsl.AutoPopDelay = 5000
        TTKodUsl.InitialDelay = 500
        TTKodUsl.ReshowDelay = 100
        TTKodUsl.ShowAlways = True
        '
        'BtnClrD_UnLoad
        '
        BtnClrD_UnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        BtnClrD_UnLoad.Image = CType(resources.GetObject("BtnClrD_UnLoad.Image"), System.Drawing.Image)
        BtnClrD_UnLoad.Location = New System.Drawing.Point(272, 128)
        BtnClrD_UnLoad.Name = "BtnClrD_UnLoad"
        BtnClrD_UnLoad.Size = New System.Drawing.Size(23, 20)
        BtnClrD_UnLoad.TabIndex = 7
        BtnClrD_UnLoad.Tag = "кнопка недоступна для ролей: AUDIT"
        BtnClrD_UnLoad.TextAlign = System.Drawing.ContentAlignment.TopLeft
        TTKodUsl.SetToolTip(BtnClrD_UnLoad, "Очистить дату передачи в Банк")
        '
        'btnAddBank
        '
        btnAddBank.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        btnAddBank.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        btnAddBank.ForeColor = System.Drawing.SystemColors.ControlText
        btnAddBank.Location = New System.Drawing.Point(634, 16)
        btnAddBank.Name = "btnAddBank"
        btnAddBank.Size = New System.Drawing.Size(28, 22)
        btnAddBank.TabIndex = 2
        btnAddBank.Tag = "кнопка недоступна для ролей: AUDIT"
        btnAddBank.Text = "+"
        TTKodUsl.SetToolTip(btnAddBank, "Добавить Уполномоченный Банк")
        '
        'GroupBox3
        '
        GroupBox3.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        GroupBox3.Controls.Add(cmbBanks)
        GroupBox3.Controls.Add(btnAddBank)
        GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        GroupBox3.Location = New System.Drawing.Point(8, 0)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New System.Drawing.Size(672, 48)
        GroupBox3.TabIndex = 0
        GroupBox3.TabStop = False
        GroupBox3.Text = "Уполномоченный Банк "
        '
        'cmbBanks
        '
        cmbBanks.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right)
        cmbBanks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cmbBanks.Location = New System.Drawing.Point(8, 16)
        cmbBanks.Name = "cmbBanks"
        cmbBanks.Size = New System.Drawing.Size(616, 21)
        cmbBanks.TabIndex = 1
        '
        'ChbPriz_Project
        '
        ChbPriz_Project.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        ChbPriz_Project.Location = New System.Drawing.Point(656, 128)
        ChbPriz_Project.Name = "ChbPriz_Project"
        ChbPriz_Project.Size = New System.Drawing.Size(16, 16)
        ChbPriz_Project.TabIndex = 8
        '
        'LblProjectPS
        '
        LblProjectPS.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        LblProjectPS.BackColor = System.Drawing.Color.Silver
        LblProjectPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        LblProjectPS.ForeColor = System.Drawing.SystemColors.ControlText
        LblProjectPS.Location = New System.Drawing.Point(440, 128)
        LblProjectPS.Name = "LblProjectPS"
        LblProjectPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblProjectPS.Size = New System.Drawing.Size(216, 18)
        LblProjectPS.TabIndex = 45
        LblProjectPS.Text = "Признак проекта Паспорта сделки"
        '
        'tbD_UnLoad
        '
        tbD_UnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        tbD_UnLoad.Location = New System.Drawing.Point(152, 128)
        tbD_UnLoad.MaxLength = 10
        tbD_UnLoad.Name = "tbD_UnLoad"
        tbD_UnLoad.ReadOnly = True
        tbD_UnLoad.Size = New System.Drawing.Size(112, 20)
        tbD_UnLoad.TabIndex = 7
        tbD_UnLoad.TabStop = False
        tbD_UnLoad.Text = ""
        '
        'LblD_UnLoad
        '
        LblD_UnLoad.BackColor = System.Drawing.Color.Silver
        LblD_UnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        LblD_UnLoad.ForeColor = System.Drawing.SystemColors.ControlText
        LblD_UnLoad.Location = New System.Drawing.Point(8, 128)
        LblD_UnLoad.Name = "LblD_UnLoad"
        LblD_UnLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
        LblD_UnLoad.Size = New System.Drawing.Size(144, 18)
        LblD_UnLoad.TabIndex = 61
        LblD_UnLoad.Text = "Дата передачи в Банк"
        '
        'FrmPS_Credit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(688, 670)
        Me.Controls.Add(BtnClrD_UnLoad)
        Me.Controls.Add(tbD_UnLoad)
        Me.Controls.Add(tbD_PS)
        Me.Controls.Add(tbRezerv)
        Me.Controls.Add(tbKodContract)
        Me.Controls.Add(tbRegN2)
        Me.Controls.Add(tbN_PS)
        Me.Controls.Add(tbRegN1)
        Me.Controls.Add(LblD_UnLoad)
        Me.Controls.Add(ChbPriz_Project)
        Me.Controls.Add(LblProjectPS)
        Me.Controls.Add(GroupBox3)
        Me.Controls.Add(Label81)
        Me.Controls.Add(Label14)
        Me.Controls.Add(btnExit)
        Me.Controls.Add(btnSave)
        Me.Controls.Add(Label18)
        Me.Controls.Add(Label17)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Label15)
        Me.Controls.Add(GroupBox1)
        Me.Controls.Add(TabPS_Credit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(696, 697)
        Me.Name = "FrmPS_Credit"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Паспорт сделки (кредитный договор) по форме 117-И"
        GroupBox1.ResumeLayout(False)
        TabPS_Credit.ResumeLayout(False)
        TabResidentRekvizit.ResumeLayout(False)
        TabIn_PartnerRekvizit.ResumeLayout(False)
        GroupBox2.ResumeLayout(False)
        TabContractRekvizit.ResumeLayout(False)
        TabRazreshenia.ResumeLayout(False)
        CType(gridRAZRESH, System.ComponentModel.ISupportInitialize).EndInit()
        TabDopInformation.ResumeLayout(False)
        GroupBox11.ResumeLayout(False)
        GroupBox10.ResumeLayout(False)
        GroupBox8.ResumeLayout(False)
        GroupBox4.ResumeLayout(False)
        TabPaymentCredit.ResumeLayout(False)
        TabZadolgnost.ResumeLayout(False)
        PnlZadol.ResumeLayout(False)
        CType(gridZADOL, System.ComponentModel.ISupportInitialize).EndInit()
        TabGrafPayment.ResumeLayout(False)
        CType(gridGRAF_PLAT, System.ComponentModel.ISupportInitialize).EndInit()
        TabGRAF_VOZVRAT.ResumeLayout(False)
        CType(gridGRAF_VOZVR, System.ComponentModel.ISupportInitialize).EndInit()
        TabInOrganization.ResumeLayout(False)
        TabLabelInvestirovanie.ResumeLayout(False)
        TabZAIM.ResumeLayout(False)
        CType(gridZAIM, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox9.ResumeLayout(False)
        TabInfClosePs.ResumeLayout(False)
        TabPodpisi.ResumeLayout(False)
        GroupBox7.ResumeLayout(False)
        GroupBox6.ResumeLayout(False)
        GroupBox5.ResumeLayout(False)
        GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class

End Namespace
