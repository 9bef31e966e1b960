Imports System.IO
Imports System.Data.OleDb
Imports System.Xml.XPath

Namespace VELVATIX
Partial Public Class FrmUnload
    Inherits System.Windows.Forms.Form

    ' ==============================================================
    '               Переменные модуля FrmUnload 
    ' ==============================================================

    ' ==============================================================
    '               Локальные процедуры и функции
    ' ==============================================================
    Private Sub FrmUnload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BtnMakeDS.Enabled = False
        Me.btnUnload.Enabled = False
        Me.btnProt.Enabled = False
        Me.LblFiery.Text = ""
        Me.GbXmlContent.Enabled = False
        Me.GridDoc.CaptionVisible = False

        Me.TxtCount_PS.Text = "0"
        Me.TxtCount_SPR_CONFIRM.Text = "0"
        Me.TxtCount_SPR_VAL_OPR.Text = "0"
        Me.TxtCount_SPR_RUB.Text = "0"

        Dim ReadResult As Integer
        Dim PathProtName As String
        Try

            'Читаем путь к рабочему каталогу протоколов и файлов СПРФА  из файла ccfeaset.ini
            PathProtName = ""
            ' GetPrivateIni reads key PathProtokol from section PATHWORKDIR of the settings file;
            ' a blank or whitespace-only result is treated as no path configured.
            PathProtName = GetPrivateIni("PATHWORKDIR", "PathProtokol", gCCFEASETFileName)
            If PathProtName.Trim.Length > 0 Then
                gPathProtokol = PathProtName.Trim
                ' Strips one trailing backslash so later code can append its own separator, e.g.
                ' "C:\Prot\" becomes "C:\Prot".
                If Mid$(gPathProtokol, gPathProtokol.Trim.Length, 1) = "\" Then
                    gPathProtokol = Mid(gPathProtokol, 1, Len(gPathProtokol) - 1)
                End If
            Else
                ' An empty path fails Directory.Exists below, so the protocol text box keeps its
                ' designer text.
                gPathProtokol = ""
            End If

            'Читаем путь к каталогу содержащему банки отправители и получатели сообщений и файлов СПРФА
            'из файла ccfeaset.ini
            PathProtName = ""
            PathProtName = GetPrivateIni("PATHWORKDIR", "PathToBanks", gCCFEASETFileName)
            If PathProtName.Trim.Length > 0 Then
                gPathToBanks = PathProtName.Trim
                If Mid(gPathToBanks, gPathToBanks.Trim.Length, 1) = "\" Then
                    gPathToBanks = Mid(gPathToBanks, 1, gPathToBanks.Trim.Length - 1)
                End If
            Else
                gPathToBanks = ""
            End If

        Catch exp As Exception
            ' Any exception in either read lands here; if the first read fails, the second is
            ' skipped and gPathToBanks keeps its earlier value.
            Beep()
            MsgBox("Ошибка чтения информации из файла " + vbCrLf + gCCFEASETFileName, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        End Try

        ' Text boxes are filled only for directories that exist on disk.
        If Directory.Exists(gPathProtokol) Then
            Me.tbPathProtocol.Text = gPathProtokol
        End If
        If Directory.Exists(gPathToBanks) Then
            Me.tbPathXmlFile.Text = gPathToBanks
        End If

        ' Заполняем cmbResidents
        Me.cmbResidents.Items.Clear()
        Me.DS_Residents.Clear()
        ' Read_Residents fills both the combo and the dataset and returns 0 on success; any other
        ' code clears the combo, disables resident search and leaves the handler, so banks are not
        ' loaded.
        ReadResult = Read_Residents(Me.cmbResidents, Me.DS_Residents)
        Select Case ReadResult
            Case 0
                'Успешное выполнение
                Me.cmbResidents.SelectedIndex = -1
            Case Else
                ' Ошибка выполнения
                Me.cmbResidents.Items.Clear()
                Me.btnFindResident.Enabled = False
                Exit Sub
        End Select

        ' Заполняем cmbBanks
        Me.cmbBanks.Items.Clear()
        ' DS_Banks is not cleared first, unlike DS_Residents above.
        ReadResult = Read_Banks_DS(Me.cmbBanks, Me.DS_Banks)
        Select Case ReadResult
            Case 0
                Me.cmbBanks.SelectedIndex = -1
            Case Else
                ' Ошибка выполнения
                Me.cmbBanks.Items.Clear()
                ' Leaving here also skips copying the main form's selection below.
                Exit Sub
        End Select

        ' Only the index is copied, so it selects the same resident only when both combos list
        ' residents in the same order.
        Me.cmbResidents.SelectedIndex = FrmMain.FCmbResidents.SelectedIndex
    End Sub

End Class
End Namespace
