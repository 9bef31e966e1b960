Namespace VELVATIX
Partial Class FrmRaspOplataOplata
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnUnSelectRasp As System.Windows.Forms.Button
    Friend WithEvents btnUnSelectNotRasp As System.Windows.Forms.Button
    Friend WithEvents btnSelectNotRasp As System.Windows.Forms.Button
    Friend WithEvents TxtN_PS As System.Windows.Forms.TextBox
    Friend WithEvents TxtVALK As System.Windows.Forms.TextBox
    Friend WithEvents TxtNameVALK As System.Windows.Forms.TextBox
    Friend WithEvents TxtSUMK As System.Windows.Forms.TextBox
    Friend WithEvents TxtVALP As System.Windows.Forms.TextBox
    Friend WithEvents TxtNameVALP As System.Windows.Forms.TextBox
    Friend WithEvents TxtSUMP As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtD_REFER As System.Windows.Forms.TextBox
    Friend WithEvents LblTxtSumCancelRasp As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents TabPageNull As System.Windows.Forms.TabPage
    Friend WithEvents GBAutoNotRasp As System.Windows.Forms.GroupBox
    Friend WithEvents GBAutoRasp As System.Windows.Forms.GroupBox
    Friend WithEvents GBHandNotRasp As System.Windows.Forms.GroupBox
    Friend WithEvents GBHandRasp As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDIRECTION As System.Windows.Forms.TextBox
    Friend WithEvents txtKODOP As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDOG_Info As System.Windows.Forms.TextBox
End Class
End Namespace
