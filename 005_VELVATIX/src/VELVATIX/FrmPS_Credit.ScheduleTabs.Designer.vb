Namespace VELVATIX
Partial Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    Friend WithEvents tbNAMEV As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents tbF2_R62_G2 As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents gridGRAF_PLAT As System.Windows.Forms.DataGrid
    Friend WithEvents btnAdd63 As System.Windows.Forms.Button
    Friend WithEvents btnEdit63 As System.Windows.Forms.Button
    Friend WithEvents btnDel63 As System.Windows.Forms.Button
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents tbD_PLAT As System.Windows.Forms.TextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents tbSUMP As System.Windows.Forms.TextBox
    Friend WithEvents TabGRAF_VOZVRAT As System.Windows.Forms.TabPage
    Friend WithEvents TabInOrganization As System.Windows.Forms.TabPage
    Friend WithEvents TabLabelInvestirovanie As System.Windows.Forms.TabPage
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents TabZAIM As System.Windows.Forms.TabPage
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents chkF2_R65_MFK As System.Windows.Forms.CheckBox
    Friend WithEvents chkF2_R65_EBRR As System.Windows.Forms.CheckBox
    Friend WithEvents chkF2_R65_MB As System.Windows.Forms.CheckBox
    Friend WithEvents chkF2_R65_DMFO As System.Windows.Forms.CheckBox
    Friend WithEvents chkF2_R65_KRED As System.Windows.Forms.CheckBox
    Friend WithEvents chkF2_R66_INVEST As System.Windows.Forms.CheckBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents tbF2_R67_SUM As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents tbD_VOZV As System.Windows.Forms.TextBox
    Friend WithEvents tbSUM_VOZV As System.Windows.Forms.TextBox
    Friend WithEvents tbD_PROC As System.Windows.Forms.TextBox
    Friend WithEvents tbSUM_PROC As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd64 As System.Windows.Forms.Button
    Friend WithEvents btnEdit64 As System.Windows.Forms.Button
    Friend WithEvents btnDel64 As System.Windows.Forms.Button
End Class
End Namespace
