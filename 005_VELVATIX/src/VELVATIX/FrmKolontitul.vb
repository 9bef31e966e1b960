' Lets the user choose whether printed reports show a document-number caption and a page-number
' caption, keeping both choices in shared flags on FrmReportViewer. Each checkbox change updates
' its flag and rebuilds a sample preview in Label2. Saving stores both flags as "1" or "0" in
' section VK of the settings INI file.
Option Strict Off
Option Explicit On
Namespace VELVATIX
Public Class FrmKolontitul
	Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FrmKolontitul_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label2.Text = ""
        ' Setting Checked raises CheckedChanged only when the value actually changes, so a stored
        ' True fills the preview, while a stored False leaves the cleared preview empty, which is
        ' already correct.
        chkN_PS.Checked = FrmReportViewer.blnPrint_N_PS
        chkN_Page.Checked = FrmReportViewer.blnPrint_N_Page
    End Sub

    Private Sub chkN_PS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkN_PS.CheckedChanged
        FrmReportViewer.blnPrint_N_PS = chkN_PS.Checked
        MakeKolontitul()
    End Sub

    Private Sub chkN_Page_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkN_Page.CheckedChanged
        FrmReportViewer.blnPrint_N_Page = chkN_Page.Checked
        MakeKolontitul()
    End Sub

    Private Sub MakeKolontitul()
        ' The preview is rebuilt from both flags, so the document number always comes before the
        ' page number.
        Label2.Text = ""
        If FrmReportViewer.blnPrint_N_PS Then
            Label2.Text = " ВБК по ПС № 05010001/0000/0000/1/0 "
        End If
        If FrmReportViewer.blnPrint_N_Page Then
            Label2.Text = Label2.Text & " Страница 2 из 5 "
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' If the first write fails, control jumps to the handler and the second write is skipped.
        ' The in-memory flags stay as they are.
        On Error GoTo INIFILE_ERR_HND
        If FrmReportViewer.blnPrint_N_Page Then
            SetPrivateIni("VK", "VBKPrintNPage", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "VBKPrintNPage", "0", gCCFEASETFileName)
        End If
        On Error GoTo 0

        On Error GoTo INIFILE_ERR_HND
        If FrmReportViewer.blnPrint_N_PS Then
            SetPrivateIni("VK", "VBKPrintNPS", "1", gCCFEASETFileName)
        Else
            SetPrivateIni("VK", "VBKPrintNPS", "0", gCCFEASETFileName)
        End If
        On Error GoTo 0
        Exit Sub
INIFILE_ERR_HND:
        Beep()
        MsgBox("Ошибка записи информации в файл " & Chr(13) & Chr(10) & gCCFEASETFileName & Chr(13) & Chr(10) & Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "Сообщение об ошибке")
        On Error GoTo 0

    End Sub
End Class
End Namespace
