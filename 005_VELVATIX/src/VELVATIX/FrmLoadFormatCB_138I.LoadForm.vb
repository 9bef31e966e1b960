' Loads ВБК records in the ЦБ РФ XML format for one chosen Участник ВЭД and logs each step to a
' text protocol. On load, the form fills the resident list and reads the protocol and temp folders
' from the settings file. The user then picks a source folder, which fills a checklist of
' candidate files. The load button checks the input, asks twice for confirmation and opens the
' protocol. For each checked file it parses the name into a record type and bank ID, then passes
' the file to the kontrakt or kredit reader. The protocol writer and the counters schetAll,
' schetOk, schetBad and schetErrorsForOneFile are shared form state: WriteError raises the
' per-file count that marks a file bad, and StartWriteProtokol must run before any Write helper.
Imports System.Text
Imports System.Xml
Imports System.IO
Imports System.Data.SqlClient
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports VB = Microsoft.VisualBasic

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB_138I
    Inherits System.Windows.Forms.Form

#Region "Форма загрузки"

    Private Sub FrmLoadFormatCB_138I_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim _Res As Integer = 1

        cmbResidents.Items.Clear()
        DS_Residents.Clear()
        ' Read_Residents fills both the combo and DS_Residents and returns 0 on success; any other
        ' result empties the combo and skips all remaining setup, including the folder settings.
        _Res = Read_Residents(cmbResidents, DS_Residents)
        If _Res <> 0 Then
            cmbResidents.Items.Clear()
            Exit Sub
        Else
            cmbResidents.SelectedIndex = -1
            ' A lone resident is preselected; with several, the user must choose.
            If cmbResidents.Items.Count = 1 Then
                cmbResidents.SelectedIndex = 0
            End If
        End If

        '--------------------------------------------------------------------
        ' получение информации о каталоге для протокола из файла рег.настроек
        '--------------------------------------------------------------------
        Try
            Dim pathProt As String = ""
            ' PathProtokol is read from the PATHWORKDIR section; a blank value clears
            ' gPathProtokol.
            pathProt = GetPrivateIni("PATHWORKDIR", "PathProtokol", gCCFEASETFileName)
            If pathProt.Trim.Length > 0 Then
                gPathProtokol = pathProt.Trim
                ' Drops one trailing backslash, so "C:\Prot\" becomes "C:\Prot" and later code can
                ' append "\" and a file name itself.
                If Mid(gPathProtokol, gPathProtokol.Trim.Length, 1) = "\" Then
                    gPathProtokol = Mid(gPathProtokol, 1, Len(gPathProtokol) - 1)
                End If
            Else
                gPathProtokol = ""
            End If
        Catch ex As Exception
            Beep()
            MsgBox("Ошибка чтения информации из файла " & vbNewLine & gCCFEASETFileName, 48, "Сообщение об ошибке")
        End Try

        ' The textbox is filled only when the folder exists, so a stale setting leaves it blank
        ' and Check will ask the user to choose one.
        If Directory.Exists(gPathProtokol) Then
            tbPathProtocol.Text = gPathProtokol
        End If

        '------------------------------------------------------------------------------
        ' получение информации о каталоге для временных файлов из файла рег.настроек
        '------------------------------------------------------------------------------
        Try
            Dim pathTemp As String = ""
            ' Same steps as for the protocol folder, applied to PathTemp, gPathTemp and
            ' tbPathTemp.
            pathTemp = GetPrivateIni("PATHWORKDIR", "PathTemp", gCCFEASETFileName)
            If pathTemp.Trim.Length > 0 Then
                gPathTemp = pathTemp.Trim
                If Mid(gPathTemp, gPathTemp.Trim.Length, 1) = "\" Then
                    gPathTemp = Mid(gPathTemp, 1, Len(gPathTemp) - 1)
                End If
            Else
                gPathTemp = ""
            End If
        Catch ex As Exception
            Beep()
            MsgBox("Ошибка чтения информации из файла " & vbNewLine & gCCFEASETFileName, 48, "Сообщение об ошибке")
        End Try

        If Directory.Exists(gPathTemp) Then
            tbPathTemp.Text = gPathTemp
        End If

        '---------------
        ' AUDIT - ПОЛЬЗОВАТЕЛЬ С РАЗРЕШЕНИЕМ НА ПРОСМОТР
        '---------------
        If gUserRole = "AUDIT" Then btnLoad.Enabled = False

    End Sub

    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.Click

        Dim strTextMsg As String = "Внимание!" + vbNewLine + vbNewLine

        strTextMsg = strTextMsg + "Информация будет загружена для Участника ВЭД" + vbNewLine _
                     + cmbResidents.Text.Trim + "." + vbNewLine + vbNewLine

        strTextMsg = strTextMsg + "Подтвердите выполнение операции."

        Dim strTextMsg2 As String = "Внимание!" + vbNewLine + vbNewLine

        strTextMsg2 = strTextMsg2 + "Данный режим предназначен для разовой загрузки информации" + vbNewLine + _
                      "при первоначальном наполнении базы данных." + vbNewLine + vbNewLine

        strTextMsg2 = strTextMsg2 + "При повторной загрузке предварительно будет выполнено" + vbNewLine + _
                      "УДАЛЕНИЕ всей информации по выбранным ПС" + vbNewLine + _
                      "без возможности её дальнейшего восстановления." + vbNewLine + vbNewLine

        strTextMsg2 = strTextMsg2 + "Подтвердите выполнение операции."

        ' Validation runs before any confirmation dialog is shown.
        If Not Check() Then
            Exit Sub
        End If

        ' Style 1+48+256 is OK/Cancel with a warning icon and the second button as default, so
        ' pressing Enter cancels; only a result of 1 (OK) continues. The first dialog warns that a
        ' repeat load deletes existing data, and the second names the resident.
        If MsgBox(strTextMsg2, 1 + 48 + 256, Me.Text) <> 1 Then
            Exit Sub
        End If

        If MsgBox(strTextMsg, 1 + 32 + 256, Me.Text) <> 1 Then
            Exit Sub
        End If

        ' Controls are disabled for the run because Application.DoEvents in the loop would
        ' otherwise let the user start a second load or close the form midway; both the normal
        ' path and the Catch turn them back on.
        GbXmlFile.Enabled = False
        GroupBox3.Enabled = False
        GroupBox1.Enabled = False
        GroupBox4.Enabled = False
        GroupBox2.Enabled = False
        btnProt.Enabled = False
        btnLoad.Enabled = False
        btnClose.Enabled = False

        Try
            BANK_ID = 0
            RESIDENT_ID = 0
            schetAll = 0
            schetOk = 0
            schetBad = 0

            ' RESIDENT_ID is taken by row position, which relies on the combo items being in the
            ' same order as the rows of the first table in DS_Residents.
            RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex).Item("RESIDENT_ID")

            StartWriteProtokol()

            '------- ProgressBar
            ProgressBar1.Minimum = 0
            ' The bar advances one step per checked file, its maximum is one more than the file
            ' count, and the Finally block resets it to 0.
            ProgressBar1.Maximum = ChkListFile.CheckedIndices.Count + 1
            ProgressBar1.Value = 0

            '--- цикл по списку XML-файлов
            For i = 0 To ChkListFile.CheckedIndices.Count - 1

                strXmlFileName = CStr(ChkListFile.Items(ChkListFile.CheckedIndices(i)))
                strXMLFileNameWithPath = tbPath.Text.Trim & "\" & strXmlFileName

                ' вывод в протокол
                WriteEnter()
                WriteRow("Обработка файла " & strXmlFileName)
                ' Reset for each file so that only WriteError calls made while parsing this file's
                ' name or reading its content decide its status.
                schetErrorsForOneFile = 0

                ' A file whose name cannot be parsed is not read, but it is still counted as bad
                ' because RazborVBKName logged an error through WriteError.
                If RazborVBKName(strXmlFileName) Then
                    '--------------------------------
                    ' чтение файла ВБК по контракту/
                    ' договору (гражданско-
                    ' правовому договору),
                    ' разовой сделке между
                    ' резидентом и нерезидентом
                    '--------------------------------
                    If VBK_Type = "KONTR" Then
                        ReadVBK_Kontrakt(strXMLFileNameWithPath)
                    End If
                    '-------------------------------
                    ' чтение файла ВБК по кредиту
                    '-------------------------------
                    If VBK_Type = "KREDIT" Then
                        ReadVBK_Kredit(strXMLFileNameWithPath)
                    End If
                End If

                ' Example: with three checked files where one name carries an unknown type digit,
                ' the totals end as 3 processed, 2 OK and 1 bad.
                schetAll += 1
                If schetErrorsForOneFile = 0 Then
                    schetOk += 1
                Else
                    schetBad += 1
                End If

                ' Lets the form repaint and the progress bar update between files.
                Application.DoEvents()

                ProgressBar1.Value = ProgressBar1.Value + 1
                ProgressBar1.Refresh()

            Next i
            '--- end-цикл по списку XML-файлов

            GbXmlFile.Enabled = True
            GroupBox3.Enabled = True
            GroupBox1.Enabled = True
            GroupBox4.Enabled = True
            GroupBox2.Enabled = True
            btnProt.Enabled = True
            btnLoad.Enabled = True
            btnClose.Enabled = True

            ' Other forms are reloaded only when the loaded resident is the one currently selected
            ' in the main window; each reload receives the ID from its matching GetCur function.
            If RESIDENT_ID = GetCurRESIDENT_ID() Then
                FrmMain.Load_CmbPS(GetCurPS_ID_From_Cmb)
                FrmListPS.Load_Grid(GetCurPS_ID)
                FrmDOGOVOR.Load_Cmb(GetCurDOGOVOR_ID_From_Cmb)
                FrmOplata.Load_Grid(GetCurOPL_ID)
                FrmPD.Load_Grid(GetCurPD_ID)
                FrmSPR_CONFIRM.Load_Cmb(GetCurSPR_CONFIRM_ID_From_Cmb)
                FrmISPOLNEN.Load_Grid(GetCurISPOLNEN_ID, GetCurISPOLNEN_PS_ID)
                FrmOBESPECH.Load_Grid(GetCurOBESPECH_ID, GetCurOBESPECH_PS_ID)
                FrmKREDIT.Load_Grid(GetCurKREDIT_ID, GetCurKREDIT_PS_ID)
            End If

        Catch ex As Exception
            ' Any exception stops the remaining files. The full exception text goes into the
            ' protocol and also counts as an error for the current file.
            WriteError("Загрузка информации прервана из-за ошибки: " & ex.ToString)
            WriteLine()

            GbXmlFile.Enabled = True
            GroupBox3.Enabled = True
            GroupBox1.Enabled = True
            GroupBox4.Enabled = True
            GroupBox2.Enabled = True
            btnProt.Enabled = True
            btnLoad.Enabled = True
            btnClose.Enabled = True

        Finally
            ' Runs on success and on failure, so the totals and end time are written and the file
            ' is closed before it is shown.
            ProgressBar1.Value = 0
            CloseProtokol()
        End Try

        ' The completion message and the protocol display follow even when an error stopped the
        ' load.
        MsgBox("Загрузка информации из XML-файлов ВБК завершена.", 64, Me.Text)
        OpenProtokol()

    End Sub

    ''' <summary>
    ''' Проверка перед загрузкой
    ''' </summary>
    ''' <returns></returns>
    Private Function Check() As Boolean

        ' Inputs are checked in a fixed order; the first blank one shows a message, moves focus to
        ' the control that fills it and returns False. Only blank text is tested here, not whether
        ' the folders exist.
        Check = False

        If tbPath.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите путь к каталогу с XML-файлами.", 48, Me.Text)
            BtnFolderBrowser.Focus()
            Exit Function
        End If

        If cmbResidents.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не выбран Участник ВЭД.", 48, Me.Text)
            cmbResidents.Focus()
            Exit Function
        End If

        If ChkListFile.CheckedIndices.Count = 0 Then
            Beep()
            MsgBox("Не выбраны XML-файлы для загрузки.", 48, Me.Text)
            ChkListFile.Focus()
            Exit Function
        End If

        If tbPathProtocol.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите каталог для протокола загрузки", 48, Me.Text)
            BtnFolderProtokol.Focus()
            Exit Function
        End If

        If tbPathTemp.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите каталог для временных файлов", 48, Me.Text)
            BtnFolderTemp.Focus()
            Exit Function
        End If

        Check = True

    End Function

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens the folder picker at the current protocol folder when that folder exists, and stores
    ''' the chosen path.
    ''' </summary>
    Private Sub BtnFolderProtokol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFolderProtokol.Click

        Dim str As String = tbPathProtocol.Text.Trim
        If str.Length > 0 Then
            If str.Substring(str.Length - 1, 1) = "\" Then
                str = str.Substring(0, str.Length - 1)
            End If
            Try
                ' Dir with vbDirectory returns a non-empty name only for an existing path; errors
                ' from a malformed path are ignored, and the dialog opens at its default location.
                If Dir(str, vbDirectory).Trim.Length <> 0 Then
                    Me.FolderBrowserDialog1.SelectedPath = str
                End If
            Catch ex As Exception
            End Try
        End If

        If FolderBrowserDialog1.ShowDialog = DialogResult.OK Then
            tbPathProtocol.Text = FolderBrowserDialog1.SelectedPath
        End If

        FolderBrowserDialog1.Dispose()

    End Sub

    '------------------------------------------------------------------------------------
    ' Начало написания протокола
    '------------------------------------------------------------------------------------
    Private Sub StartWriteProtokol()

        ' Creates the protocol folder if needed, opens a new protocol file in the shared fsw and
        ' sw fields, and writes the header. Every Write helper uses sw, so this must run first.
        Try

            If Not Directory.Exists(tbPathProtocol.Text.Trim) Then
                Directory.CreateDirectory(tbPathProtocol.Text.Trim)
            End If

            strProtokolFileName = ""
            If Mid(tbPathProtocol.Text.Trim, tbPathProtocol.Text.Trim.Length, 1) <> "\" Then
                strProtokolFileName = tbPathProtocol.Text.Trim & "\"
            Else
                strProtokolFileName = tbPathProtocol.Text.Trim
            End If
            ' The yyyy.MM.dd_HHmmss prefix makes names sort by start time; two runs in the same
            ' second get the same name, and FileMode.Create overwrites the earlier file.
            strProtokolFileName = strProtokolFileName & Format(Now, "yyyy.MM.dd_HHmmss") & "_Load_VBK_xml_CB_RF.txt"

            fsw = New FileStream(strProtokolFileName, FileMode.Create, FileAccess.Write)
            ' Encoding.Default writes the protocol in the system's ANSI code page.
            sw = New StreamWriter(fsw, Encoding.Default)

            WriteRow(strProtokolFileName)
            WriteLine()
            WriteRow("ВК УВЭД 3.4.0")
            WriteEnter()
            WriteRow("Протокол загрузки информации из XML-файлов ВБК формата ЦБ РФ.")
            WriteEnter()
            WriteRow("Каталог с XML-файлами: " & tbPath.Text.Trim)
            WriteRow("Участник  ВЭД        : " & cmbResidents.Text.Trim)
            WriteRow("Начало загрузки      : " & Format(Now, "dd.MM.yyyy HH:mm:ss"))
            WriteLine()

        Catch ex As Exception
            MsgError("Ошибка при подготовке протокола загрузки: " & ex.Message.ToString, "Сообщение об ошибке")
            ' Without a log file, lines go to an empty stream so the load can still run.
            sw = New StreamWriter(Stream.Null)
        End Try


    End Sub

    Private Sub WriteString(ByVal str As String)

        sw.Write(str)

    End Sub

    Private Sub WriteRow(ByVal str As String)

        sw.Write(str & vbNewLine)

    End Sub

    Private Sub WriteError(ByVal str As String)

        ' Each logged error also raises schetErrorsForOneFile, which btnLoad_Click uses to mark
        ' the current file as bad.
        schetErrorsForOneFile += 1
        sw.Write(vbTab & "Ошибка! " & str & vbNewLine)

    End Sub

    Private Sub WriteLine()

        sw.Write("----------------------------------------------------------------------------" & vbNewLine)

    End Sub

    Private Sub WriteEnter()

        sw.Write(vbNewLine)

    End Sub

    Private Sub WriteEnter2()

        sw.Write(vbNewLine & vbNewLine)

    End Sub

    Private Sub WriteTab()

        sw.Write(vbTab)

    End Sub

    ''' <summary>
    ''' Writes a message with its detail on a tab-indented second line; unlike WriteError, it does
    ''' not touch the per-file error count.
    ''' </summary>
    Private Sub WriteError2(ByVal str As String, ByVal ex As String)
        WriteRow(str)
        WriteTab()
        WriteRow(ex)
    End Sub

    Private Sub WriteSchet(ByVal intALL As Integer, ByVal intOK As Integer, ByVal intBAD As Integer)

        ' Nothing is written when no file was processed, for example when the load failed before
        ' the loop.
        If intALL <= 0 Then Exit Sub

        WriteLine()
        WriteRow("Всего обработано XML-файлов - " & vbTab & intALL.ToString)
        WriteTab()
        WriteRow("без ошибок - " & vbTab & vbTab & intOK.ToString)
        WriteTab()
        WriteRow("с ошибками - " & vbTab & vbTab & intBAD.ToString)
        WriteLine()

    End Sub

    '------------------------------------------------------------------------------------
    ' Завершение написания протокола
    '------------------------------------------------------------------------------------
    Private Sub CloseProtokol()

        ' Appends the totals and end time, then closes the writer and the file stream; exceptions
        ' are swallowed so a failure here does not reach the caller.
        Try

            WriteEnter()
            WriteSchet(schetAll, schetOk, schetBad)
            WriteRow("Конец загрузки    : " & Format(Now, "dd.MM.yyyy HH:mm:ss"))
            WriteLine()
            sw.Close()
            fsw.Close()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnProt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProt.Click

        OpenProtokol()

    End Sub

    ''' <summary>
    ''' Отркытие файла протокола
    ''' </summary>
    Private Sub OpenProtokol()

        ' Shows the file named in strProtokolFileName, which is the one created by the last
        ' StartWriteProtokol call.
        If Not File.Exists(strProtokolFileName.Trim) Then
            MsgError("Не найден файл протокола: " & vbNewLine & strProtokolFileName.Trim.ToString, "Сообщение об ошибке")
            Exit Sub
        End If

        Try
            ' Window style 4 opens Notepad in a normal window without taking focus from this form.
            Shell("notepad.exe " & strProtokolFileName, 4)
        Catch ex As Exception
            MsgError("Ошибка при открытии файла: " & strProtokolFileName & vbNewLine & ex.Message.ToString, "Сообщение об ошибке")
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick the source folder, checks it again and rebuilds the file checklist from
    ''' it.
    ''' </summary>
    Private Sub BtnFolderBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFolderBrowser.Click

        Dim str As String = tbPath.Text.Trim
        If str.Length > 0 Then
            If str.Substring(str.Length - 1, 1) = "\" Then
                str = str.Substring(0, str.Length - 1)
            End If
            Try
                If Dir(str, vbDirectory).Trim.Length <> 0 Then
                    Me.FolderBrowserDialog2.SelectedPath = str
                End If
            Catch ex As Exception
            End Try
        End If

        If FolderBrowserDialog2.ShowDialog = DialogResult.OK Then
            tbPath.Text = FolderBrowserDialog2.SelectedPath.Trim

            If tbPath.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Не выбран каталог с информацией.", 48, Me.Text)
                tbPath.Focus()
                Exit Sub
            End If

            ' Existence is checked again with Dir before listing; a missing folder leaves the
            ' previous checklist unchanged.
            If Dir(tbPath.Text.Trim, vbDirectory).Trim.Length = 0 Then
                Beep()
                MsgBox("Указанный каталог c информацией не найден.", 48, Me.Text)
                tbPath.Focus()
                Exit Sub
            End If

            FillListFile()

        End If

        FolderBrowserDialog2.Dispose()

    End Sub

    ''' <summary>
    ''' Заполнение списка имен файлов
    ''' </summary>
    Private Sub FillListFile()

        If tbPath.Text.Trim.Length = 0 Then
            Exit Sub
        End If

        If Dir(tbPath.Text.Trim, vbDirectory).Trim.Length = 0 Then
            Exit Sub
        End If

        ' The checklist is rebuilt from scratch, so all earlier ticks are lost.
        Dim di As New IO.DirectoryInfo(tbPath.Text.Trim)
        Dim aryFi As IO.FileInfo() = di.GetFiles()
        Dim fi As IO.FileInfo

        ChkListFile.Items.Clear()

        For Each fi In aryFi
            ' Keeps only .xml files whose names start with VBK, compared without regard to case,
            ' and are exactly 39 characters long; RazborVBKName relies on this fixed length when
            ' it cuts fields by position.
            If fi.Extension.ToUpper = ".XML" Then
                If fi.Name.Substring(0, 3).ToUpper = "VBK" Then
                    If fi.Name.Trim.Length = 39 Then
                        ChkListFile.Items.Add(fi.Name)
                    End If
                End If
            End If
        Next fi

    End Sub

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click

        FindInCmb(cmbResidents, True)

    End Sub

    ''' <summary>
    ''' Both checkbox handlers only rebuild the file list, which also clears every tick.
    ''' </summary>
    Private Sub ChckBoxMigrPS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        FillListFile()

    End Sub

    Private Sub ChckBoxMigrVBK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        FillListFile()

    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        SelectAllFile()
    End Sub

    Private Sub btnUnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUnSelectAll.Click
        UnSelectAllFile()
    End Sub

    Private Sub SelectAllFile()

        For i = 0 To ChkListFile.Items.Count - 1
            ChkListFile.SetItemChecked(i, True)
        Next

    End Sub

    Private Sub UnSelectAllFile()

        For i = 0 To ChkListFile.Items.Count - 1
            ChkListFile.SetItemChecked(i, False)
        Next

    End Sub

    ''' <summary>
    ''' Rewrites an XML file in place in code page 866. The original is copied to rrr.xml in the
    ''' temp folder, deleted, and then written again line by line from the copy. Blank lines are
    ''' dropped, an XML declaration is moved ahead of a stylesheet instruction among the first three
    ''' non-blank lines, and later lines have " &amp; " replaced by a space.
    ''' </summary>
    Private Sub CorrectXML(ByVal fileName As String)

        Dim str As String
        Dim strStylesheet As String
        Dim strVersion As String
        Dim iSchet As Integer = 0
        Dim bolStylesheet As Boolean = False
        Dim bolVersion As Boolean = False
        ' чтение информации из XML-файла ВБК
        Dim sr As StreamReader
        Dim sw As StreamWriter
        Try

            ' каталог для временных файлов
            If Not Directory.Exists(tbPathTemp.Text.Trim) Then
                WriteError("Не найден каталог для временных файлов " & tbPathTemp.Text.Trim & ".")
            End If

            ' сначала - удалить старый rrr.xml
            If File.Exists(tbPathTemp.Text.Trim & "\rrr.xml") Then
                ' Any previous rrr.xml is removed first because File.Copy without the overwrite
                ' flag fails when the target already exists.
                File.Delete(tbPathTemp.Text.Trim & "\rrr.xml")
            End If

            If Not File.Exists(fileName) Then
                MsgBox("Не найден XML-файл " & fileName, 48, "Сообщение об ошибке")
                Exit Sub
            End If

            ' скопировать XML файл в rrr.xml
            File.Copy(fileName, tbPathTemp.Text.Trim & "\rrr.xml")

            ' After this delete, the temp copy is the only full source of the content until the
            ' rewrite finishes.
            File.Delete(fileName)
            ' Reading and writing both use code page 866, so the text is decoded and encoded with
            ' the same mapping.
            sw = New StreamWriter(fileName, False, Encoding.GetEncoding(866))

            sr = New StreamReader(tbPathTemp.Text.Trim & "\rrr.xml", Encoding.GetEncoding(866))
            Do While sr.Peek() >= 0

                str = sr.ReadLine()
                ' Blank lines are skipped before counting, so iSchet counts non-blank lines only.
                If str.Trim.Length = 0 Then Continue Do

                iSchet += 1
                If iSchet > 3 Then

                    ' After the header lines, an ampersand between spaces, which would make the
                    ' XML ill-formed, is replaced by a space; ampersands without surrounding
                    ' spaces are kept.
                    str = str.Replace(" & ", " ")
                    sw.WriteLine(str)
                Else
                    If iSchet = 1 Then
                        If str.Trim.StartsWith("<?xml-stylesheet type=", StringComparison.Ordinal) Then
                            strStylesheet = str
                            bolStylesheet = True
                        Else
                            sw.WriteLine(str)
                        End If
                    End If

                    If iSchet = 2 Then
                        If str.Trim.StartsWith("<?xml version=", StringComparison.Ordinal) Then
                            strVersion = str
                            bolVersion = True
                        Else
                            sw.WriteLine(str)
                        End If
                    End If

                    If iSchet = 3 And bolStylesheet = True And bolVersion = True Then
                        sw.WriteLine(strVersion)
                        sw.WriteLine(strStylesheet)
                        sw.WriteLine(str)
                    ElseIf iSchet = 3 And bolStylesheet = False And bolVersion = False Then
                        sw.WriteLine(str)
                    ElseIf iSchet = 3 Then
                        If bolVersion = True Then sw.WriteLine(strVersion)
                        If bolStylesheet = True Then sw.WriteLine(strStylesheet)
                        sw.WriteLine(str)
                    End If

                End If

                str = ""

            Loop

            Return

        Catch ex As Exception
            WriteError("Ошибка при копировании XML-файла в каталог для временных файлов " & tbPathTemp.Text.Trim & " :" & vbNewLine & _
                        ex.Message.ToString)

        Finally
            ' Errors on closing are ignored, including the case where the reader or writer was
            ' never opened.
            Try
                sr.Close()
                sw.Close()
            Catch ex As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Раазбор информации по имени XML-файла ВБК
    ''' </summary>
    ''' <param name="pstrFileName"></param>
    ''' <returns>Истина - разбор прошёл успешно, ложь - ошибка при разборе</returns>
    Private Function RazborVBKName(ByVal pstrFileName As String) As Boolean

        ' Parses the last 39 characters of the file name into VBK_Type, RegNum_Bank and BANK_ID,
        ' which btnLoad_Click and the readers use afterwards. All three are reset first, so a
        ' failed parse leaves them empty or zero, and each failure writes an error and returns
        ' False.
        Dim VBKName As String = ""
        ' в последних 39 позициях имени загружаемого файла должно быть содержаться четырёхзначное 2008 года 
        ' Vbk…,число, Регистрационный или порядковый номер уполномоченного банка, .xml
        ' Где
        'Vbk…,число - принимает значение
        'Vbk1,число – для подстановки до 7 рабочего дня числа за последним днём предыдущего месяца
        'Vbk2,число – для подстановки с 7 рабочего дня предыдущего месяца по последний рабочий день отчетного месяца за
        'последним днем предыдущего месяца

        'Регистрационный или порядковый номер уполномоченного банка:
        'Первая и вторая 4х величины разделяется знаком “/“.
        'Например: 0325/0123
        VBKName = Mid(pstrFileName, Len(pstrFileName) - 38, 39)

        VBK_Type = ""
        RegNum_Bank = ""
        BANK_ID = 0

        RazborVBKName = False

        'Проверить имя файла
        If VBKName.Trim.Substring(0, 3).ToUpper <> "VBK" Then
            WriteError("Неверный формат имени XML-файла ВБК.")
            Exit Function
        End If

        'для файла VBK_Kredit
        If (VBKName.Trim.Substring(22, 1) = "5") Or (VBKName.Trim.Substring(22, 1) = "6") Then
            ' Example: a character at offset 22 of the trimmed slice of "5" or "6" gives KREDIT,
            ' "1" to "4" or "9" gives KONTR, and any other character, such as "7", logs an error
            ' and stops.
            VBK_Type = "KREDIT"
        ElseIf (VBKName.Trim.Substring(22, 1) = "1") Or (VBKName.Trim.Substring(22, 1) = "2") Or _
               (VBKName.Trim.Substring(22, 1) = "3") Or (VBKName.Trim.Substring(22, 1) = "4") Or _
               (VBKName.Trim.Substring(22, 1) = "9") Then
            VBK_Type = "KONTR"
        Else
            WriteError("Невозможно определить тип ВБК из имени XML-файла ВБК.")
            Exit Function
        End If

        ' Offsets 26 to 29 and 31 to 34 are joined with a slash, so "1234" and "0005" give
        ' "1234/0005", the form the bank search expects.
        RegNum_Bank = VBKName.Trim.Substring(26, 4) & "/" & VBKName.Trim.Substring(31, 4)
        ' Rejects the number unless, after trimming, it keeps the four-digit, slash, four-digit
        ' shape.
        If Mid(RegNum_Bank.Trim, 5, 1) <> "/" Or RegNum_Bank.Trim.Length <> 9 Then
            WriteError("Невозможно определить регистрационный/порядковый номер Уполномоченного Банка из имени XML-файла ВБК.")
            Exit Function
        End If

        ' A bank missing from the database is reported with its number so the user can register
        ' it, and the file is skipped.
        BANK_ID = DefBANK_ID_By_RegNum(RegNum_Bank)

        If BANK_ID = 0 Then
            WriteError("Уполномоченный Банк не найден в базе данных." & vbNewLine & _
                        "Заведите учётную информацию об Уполномоченном Банке с регистрационным/порядковым номером: " & RegNum_Bank.Trim)
            Exit Function
        End If

        If VBK_Type = "" Or BANK_ID = 0 Then
            WriteError("Невозможно выполнить разбор имени XML-файла ВБК.")
            Exit Function
        End If

        RazborVBKName = True

    End Function

    ''' <summary>
    ''' Поиск BANK_ID по RegNum
    ''' </summary>
    ''' <param name="pRegNum"></param>
    ''' <returns>BANK_ID уполномоченного банка</returns>
    Private Function DefBANK_ID_By_RegNum(ByVal pRegNum As String) As Integer

        ' Calls U_BANKS_SEARCH with the registration number as a SQL parameter and reads RC and
        ' BANK_ID from the first row returned. Only RC 0 yields a bank ID; RC 10, any other code
        ' and any exception all return 0.
        Dim myAdapter As SqlDataAdapter
        Dim myDataSet As New DataSet
        Dim intRC As Integer
        Dim intBankID As Integer

        DefBANK_ID_By_RegNum = 0
        intBankID = 0

        Dim strSQL As String = "EXECUTE U_BANKS_SEARCH " & _
                               "@REGNB        = @pREGNB, " & _
                               " @NAMEB        = '', " & _
                               " @BANK_ID    	= 0, " & _
                                " @RC           = 0"

        Try
            myAdapter = New SqlDataAdapter(strSQL, gConString)
            myAdapter.SelectCommand.Parameters.AddWithValue("@pREGNB", pRegNum.Trim)

            myDataSet.Clear()
            myAdapter.Fill(myDataSet)

            ' An empty result throws here; the Catch turns that into a logged error and a result
            ' of 0.
            intRC = myDataSet.Tables(0).Rows(0).Item("RC")
            Select Case intRC
                Case 10  '- Ошибка SQL
                    Exit Function
                Case 0
                    intBankID = myDataSet.Tables(0).Rows(0).Item("BANK_ID")
            End Select

        Catch ex As Exception
            WriteError("Ошибка при поиске Уполномоченного Банка:" & vbNewLine & ex.Message.ToString)
            intBankID = 0
            Exit Function
        Finally
            ' Finally runs even after Exit Function in the Select or the Catch, so the adapter is
            ' disposed on each path that created it.
            myAdapter.Dispose()
        End Try

        DefBANK_ID_By_RegNum = intBankID

    End Function

#End Region

End Class
End Namespace
