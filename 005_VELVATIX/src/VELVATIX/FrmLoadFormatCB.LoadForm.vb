' Loads XML files in the ЦБ РФ format (PS deal-passport files and VBK statement files) into the
' database for one chosen foreign-trade participant, and writes a text protocol of the run. The
' Load handler fills the participant list and reads the protocol and temp folders from the ini
' file. Choosing a source folder or toggling the PS/VBK checkboxes refills the file list. btnLoad
' validates with Check, asks for confirmation twice and opens the protocol. For each checked file
' it parses the name, rewrites the XML with CorrectXML and calls the loader chosen by the parsed
' type. The Write helpers share the form-level writer sw and the error counters, so
' StartWriteProtokol must run before them and CloseProtokol after them.
Imports VELVATIX.SQL_Classes
Imports System.Text

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------------------------------------------------------
    'Загрузки файла "Информация о Паспорте сделки по Контракту (кредиту)". Формат ЦБ.
    'Загрузки файла "Информация о выпискъх по корреспондентскому  счёту уполномоченного банка". Формат ЦБ.
    'PS2320010EI111106350001.xml - Информация о Паспорте сделки по Контракту (кредиту)
    'VBK11106350001.xml - Информация о выпискъх по корреспондентскому  счёту уполномоченного банка
    '---------------------------------------------------------------------------------------------------------------
    '05.06.2008 Загрузка данных из XML-файлов в формате ЦБ РФ.
    '---------------------------------------------------------------------------------------------------------------

    'Протокол загрузки

#Region " Windows Form Designer generated code "

#End Region


    ''' <summary>
    ''' Prepares the form: fills the participant combo, restores the protocol and temp folders from
    ''' the ini file, and disables loading for the AUDIT role.
    ''' </summary>
    Private Sub FrmLoadFormatCB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Setting this raises CheckedChanged, which calls FillListFile. That call returns at once
        ' while tbPath is blank or is not an existing folder.
        ChckBoxMigrPS.Checked = True


        cmbResidents.Items.Clear()
        DS_Residents.Clear()

        'Загрузка списка Участников ВЭД
        Select Case Read_Residents(cmbResidents, DS_Residents)
            ' Read_Residents returning 0 means the list loaded. Any other result empties the combo
            ' and leaves the handler, so none of the folder setup below runs.
            Case 0
                'всё Ok
                cmbResidents.SelectedIndex = -1
                ' A single participant is preselected. Otherwise the user must choose one, and
                ' Check rejects a blank combo text.
                If cmbResidents.Items.Count = 1 Then
                    cmbResidents.SelectedIndex = 0
                End If
            Case Else
                'Ошибка загрузки справочника
                cmbResidents.Items.Clear()
                Exit Sub
        End Select

        'Путь для Протокола загрузки
        Dim strPathProtokol As String
        Try
            strPathProtokol = ""
            ' Reads PathProtokol from the PATHWORKDIR section of the ini file named by
            ' gCCFEASETFileName. A blank value clears gPathProtokol.
            strPathProtokol = GetPrivateIni("PATHWORKDIR", "PathProtokol", gCCFEASETFileName)
            If strPathProtokol.Trim.Length > 0 Then
                gPathProtokol = strPathProtokol.Trim

                ' Mid at the trimmed length picks the last character, and one trailing backslash
                ' is dropped. For example, "D:\Prot\" becomes "D:\Prot", which StartWriteProtokol
                ' later joins with its own backslash.
                If Mid(gPathProtokol, gPathProtokol.Trim.Length, 1) = "\" Then
                    gPathProtokol = Mid(gPathProtokol, 1, Len(gPathProtokol) - 1)
                End If
            Else
                gPathProtokol = ""
            End If

        Catch expP As Exception
            Beep()
            MsgBox("Ошибка чтения информации из файла " + Chr(13) + Chr(10) + gCCFEASETFileName, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        End Try

        ' The textbox is filled only when the folder exists. Otherwise it keeps its current text,
        ' and Check later insists it is not blank.
        If System.IO.Directory.Exists(gPathProtokol) Then
            tbPathProtocol.Text = gPathProtokol
        End If

        'Путь для размещения временных файлов
        Dim strPathTemp As String  'путь размеещения временных файлов
        Try
            strPathTemp = ""
            strPathTemp = GetPrivateIni("PATHWORKDIR", "PathTemp", gCCFEASETFileName)
            If strPathTemp.Trim.Length > 0 Then
                gPathTemp = strPathTemp.Trim

                ' Same trailing-backslash trim as for the protocol folder, applied to the temp
                ' folder that CorrectXML uses for its working copy.
                If Mid(gPathTemp, gPathTemp.Trim.Length, 1) = "\" Then
                    gPathTemp = Mid(gPathTemp, 1, Len(gPathTemp) - 1)
                End If
            Else
                gPathTemp = ""
            End If

        Catch expP As Exception
            Beep()
            MsgBox("Ошибка чтения информации из файла " + Chr(13) + Chr(10) + gCCFEASETFileName, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        End Try

        If System.IO.Directory.Exists(gPathTemp) Then
            tbPathTemp.Text = gPathTemp
        End If

        ' For AUDIT only the load button is switched off. The protocol button still opens the last
        ' protocol.
        If gUserRole = "AUDIT" Then
            btnLoad.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Runs the whole load. It validates input, confirms twice, opens the protocol and processes
    ''' each checked file in list order. It then refreshes other open forms for the same
    ''' participant, and finally closes the protocol and opens it in Notepad.
    ''' </summary>
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        Dim strTmp As String
        Dim strTmp2 As String
        Dim intI As Integer

        strTmp = "Внимание!" + Chr(13) + Chr(10) + Chr(13) + Chr(10)
        strTmp = strTmp + "Информация будет загружена для Участника ВЭД" + Chr(13) + Chr(10) + Trim(cmbResidents.Text) + "." + Chr(13) + Chr(10) + Chr(13) + Chr(10)
        strTmp = strTmp + "Подтвердите выполнение операции."

        strTmp2 = "Внимание!" + Chr(13) + Chr(10) + Chr(13) + Chr(10)
        strTmp2 = strTmp2 & "Данный режим предназначен для разовой загрузки информации" + Chr(13) + Chr(10) & "при первоначальном наполнении базы данных." + Chr(13) + Chr(10) + Chr(13) + Chr(10)
        strTmp2 = strTmp2 & "При повторной загрузке предварительно будет выполнено" + Chr(13) + Chr(10) & "УДАЛЕНИЕ всей информации по выбранным ПС" + Chr(13) + Chr(10) & "без возможности её дальнейшего восстановления." + Chr(13) + Chr(10) + Chr(13) + Chr(10)
        strTmp2 = strTmp2 & "Подтвердите выполнение операции."

        ' Check runs before either dialog, so confirmations appear only for complete input. The
        ' deletion warning comes first, and both dialogs default to Cancel via DefaultButton2.
        If Check() = False Then Exit Sub
        If MsgBox(strTmp2, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Exclamation, Me.Text) <> MsgBoxResult.Ok Then Exit Sub

        If MsgBox(strTmp, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, Me.Text) <> MsgBoxResult.Ok Then Exit Sub

        ' Every input group and button is disabled, because Application.DoEvents inside the loop
        ' lets clicks through. Without this, a second run or a changed selection could start
        ' mid-load.
        GbXmlFile.Enabled = False
        GroupBox3.Enabled = False
        GroupBox1.Enabled = False
        GroupBox4.Enabled = False
        GroupBox2.Enabled = False

        btnProt.Enabled = False
        btnLoad.Enabled = False
        btnClose.Enabled = False

        Try

            Try

                ' The counters are form-level and are written by CloseProtokol through WriteSchet.
                ' Resetting them here makes the totals cover only this run.
                RESIDENT_ID = 0
                'Обнулим счётчики
                schetAll = 0
                schetOk = 0
                ' The participant row is taken by the combo's SelectedIndex. This relies on the
                ' combo items being in the same order as the rows of DS_Residents.Tables(0).
                schetBad = 0

                'Получим ID Участника ВЭД
                RESIDENT_ID = CType(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex).Item("RESIDENT_ID"), Integer)

                '---------------------------------------
                'Подготовка протокола
                '---------------------------------------
                StartWriteProtokol()
                ' StartWriteProtokol sets sw to Nothing when it fails. Exit Sub still passes
                ' through Finally, which re-enables the controls, but the completion message and
                ' the protocol opening after the Try are skipped.
                If sw Is Nothing Then Exit Sub

                '----------------------------------------
                'Для каждого из выбранных файлов
                '----------------------------------------
                ProgressBar1.Minimum = 0
                ' Maximum is the file count plus one, and Value rises once per file. With 4 files
                ' the bar stops at 4 of 5, never passes Maximum, and Finally resets it to 0.
                ProgressBar1.Maximum = ChkListFile.CheckedIndices.Count + 1
                ProgressBar1.Value = 0

                For intI = 0 To ChkListFile.CheckedIndices.Count - 1

                    ' The list holds bare file names, so the full path is built from the current
                    ' tbPath text plus a backslash.
                    strXmlFileName = ChkListFile.Items.Item(ChkListFile.CheckedIndices(intI))
                    strXMLFileNameWithPath = tbPath.Text.Trim + "\" + strXmlFileName

                    WriteEnter()
                    WriteRow("Обработка файла " + strXmlFileName)
                    ' Reset for each file. Any WriteError call while this file is processed raises
                    ' it, whether from name parsing, CorrectXML or later steps, and a nonzero
                    ' value marks the file as bad below.
                    schetErrorsForOneFile = 0

                    '---------------------------------------------------------
                    '1. Разбор имени файла ПС по условию
                    '2. Если в имени файла ПС все нормально, то загрузка файла
                    '---------------------------------------------------------
                    If ChckBoxMigrPS.Checked = True Then
                        ' RazborPSName sets PS_Type and BANK_ID, which the branches below test. On
                        ' False it has already logged the reason, and the file is neither
                        ' rewritten nor loaded.
                        If RazborPSName(strXmlFileName) = True Then

                            'Подготовим XML-файл ПС
                            'Вставка в XML-файл тегов XML-stylesheet & xml version
                            'Замена спец. символа & на пробел в полях в Note
                            CorrectXML(strXMLFileNameWithPath)

                            'Загрузка информации
                            If PS_Type = "KONTR" Then
                                ' RazborPSName only returns True with PS_Type set to "KONTR" or
                                ' "KREDIT", so exactly one of these two loaders runs after a
                                ' successful parse.
                                ReadPS_Kontrakt(strXMLFileNameWithPath)
                            End If
                            If PS_Type = "KREDIT" Then
                                ReadPS_Kredit(strXMLFileNameWithPath)
                            End If
                        End If
                    End If

                    '---------------------------------------------------------
                    '1. Разбор имени файла ВБК по условию
                    '2. Если в имени файла ВБК все нормально, то загрузка файла
                    '---------------------------------------------------------
                    If ChckBoxMigrVBK.Checked = True Then
                        ' Statement files follow the same pattern: parse the name, rewrite the
                        ' XML, then let VBK_Type pick the contract or credit loader.
                        If RazborVBKName(strXmlFileName) = True Then

                            'Подготовим XML-файл ВБК
                            'Вставка в XML-файл тегов XML-stylesheet & xml version
                            'Замена спец. символа & на пробел в полях в Note
                            CorrectXML(strXMLFileNameWithPath)

                            'Загрузка информации
                            If VBK_Type = "KONTR" Then
                                ReadVBK_Kontrakt(strXMLFileNameWithPath)
                            End If
                            If VBK_Type = "KREDIT" Then
                                ReadVBK_Kredit(strXMLFileNameWithPath)
                            End If
                        End If
                    End If

                    '-------------------------------
                    'Вывод статистики
                    '-------------------------------
                    schetAll = schetAll + 1
                    ' Each finished file adds one to schetAll and one to exactly one of schetOk or
                    ' schetBad. For example, three files with errors logged for one give 3, 2 and
                    ' 1.
                    If schetErrorsForOneFile = 0 Then
                        schetOk = schetOk + 1
                    Else
                        schetBad = schetBad + 1
                    End If

                    ' DoEvents lets the form repaint and the progress bar move between files. The
                    ' controls were disabled above, so user input cannot change the run.
                    Application.DoEvents()
                    ProgressBar1.Value = ProgressBar1.Value + 1
                    ProgressBar1.Refresh()
                Next

                'Обновление информации на главной форме
                If RESIDENT_ID = GetCurRESIDENT_ID() Then

                    ' Other open forms are reloaded only when the loaded participant is the one
                    ' currently selected in the main window. Each reload is passed the id
                    ' currently selected on that form.
                    Call FrmMain.Load_CmbPS(GetCurPS_ID_From_Cmb())
                    Call FrmListPS.Load_Grid(GetCurPS_ID())

                    Call FrmDOGOVOR.Load_Cmb(GetCurDOGOVOR_ID_From_Cmb())

                    ' The payment, document, confirmation, fulfilment, security and credit views
                    ' are reloaded only when VBK loading was enabled for this run.
                    If ChckBoxMigrVBK.Checked = True Then
                        Call FrmOplata.Load_Grid(GetCurOPL_ID())
                        Call FrmPD.Load_Grid(GetCurPD_ID())
                        Call FrmSPR_CONFIRM.Load_Cmb(GetCurSPR_CONFIRM_ID_From_Cmb())
                        Call FrmISPOLNEN.Load_Grid(GetCurISPOLNEN_ID(), GetCurISPOLNEN_PS_ID())
                        Call FrmOBESPECH.Load_Grid(GetCurOBESPECH_ID(), GetCurOBESPECH_PS_ID())
                        Call FrmKREDIT.Load_Grid(GetCurKREDIT_ID(), GetCurKREDIT_PS_ID())
                    End If

                Else
                    'ничего не делаем
                End If

            Catch expP As Exception
                ' An exception from any file ends the whole loop, and the remaining checked files
                ' are skipped. The message goes into the protocol, but that file is not added to
                ' the totals because its counter step was never reached.
                Call WriteError("Загрузка информации прервана из-за ошибки: " + expP.Message.ToString)
                Call WriteLine()
            End Try

        Finally
            ' Finally runs even after an error, so the log always gets its totals and is closed
            ' before being opened below, and the controls are enabled again.
            ProgressBar1.Value = 0
            CloseProtokol()

            GbXmlFile.Enabled = True
            GroupBox3.Enabled = True
            GroupBox1.Enabled = True
            GroupBox4.Enabled = True
            GroupBox2.Enabled = True

            btnProt.Enabled = True
            btnLoad.Enabled = True
            btnClose.Enabled = True

        End Try

        ' Reached after a normal run and after an exception caught above. Only the early exit on a
        ' failed protocol start skips this message and the opening of the protocol.
        MsgBox("Загрузка информации из XML-файлов завершена.", MsgBoxStyle.Information, Me.Text)

        OpenProtokol()

    End Sub

    ''' <summary>
    ''' Checks, in order: source folder, participant, at least one checked file, protocol folder and
    ''' temp folder. The first failure beeps, focuses the related control and returns False. Only
    ''' non-blank text is required here; StartWriteProtokol creates a missing protocol folder.
    ''' </summary>
    Private Function Check() As Boolean

        Check = False

        If Trim(tbPath.Text).Length = 0 Then
            Beep()
            MsgBox("Укажите путь к каталогу с XML-файлами.", MsgBoxStyle.Exclamation, Me.Text)
            BtnFolderBrowser.Focus()
            Exit Function
        End If

        If Trim(cmbResidents.Text).Length = 0 Then
            Beep()
            MsgBox("Не выбран Участник ВЭД.", MsgBoxStyle.Exclamation, Me.Text)
            cmbResidents.Focus()
            Exit Function
        End If

        If ChkListFile.CheckedIndices.Count = 0 Then
            Beep()
            MsgBox("Не выбраны XML-файлы для загрузки.", MsgBoxStyle.Exclamation, Me.Text)
            ChkListFile.Focus()
            Exit Function
        End If

        If Trim(tbPathProtocol.Text).Length = 0 Then
            Beep()
            MsgBox("Укажите каталог для протокола загрузки", MsgBoxStyle.Exclamation, Me.Text)
            BtnFolderProtokol.Focus()
            Exit Function
        End If

        If Trim(tbPathTemp.Text).Length = 0 Then
            Beep()
            MsgBox("Укажите каталог для временных файлов", MsgBoxStyle.Exclamation, Me.Text)
            BtnFolderTemp.Focus()
            Exit Function
        End If

        Check = True

    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Lets the user pick the protocol folder, starting the dialog in the current one when that
    ''' folder exists.
    ''' </summary>
    Private Sub BtnFolderProtokol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFolderProtokol.Click

        Dim strCurDir As String
        Dim strErr As System.Exception

        strCurDir = tbPathProtocol.Text.Trim
        If strCurDir.Length > 0 Then
            ' A trailing backslash is stripped before the existence test.
            If strCurDir.Substring(strCurDir.Length - 1, 1) = "\" Then strCurDir = strCurDir.Substring(0, strCurDir.Length - 1)

            Try
                ' Dir with the Directory attribute returns a non-empty name for an existing
                ' folder, and only then does the dialog start there. A malformed path throws, and
                ' the Catch ignores it so the dialog still opens.
                If Dir(strCurDir, FileAttribute.Directory).Trim.Length <> 0 Then
                    FolderBrowserDialog1.SelectedPath = strCurDir
                End If
            Catch strErr
                'Перехватили ошибочку на несуществующем пути
            End Try
        End If


        ' Cancel leaves the textbox unchanged.
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            tbPathProtocol.Text = FolderBrowserDialog1.SelectedPath
        End If

        FolderBrowserDialog1.Dispose()

    End Sub


    '-------------------------------
    'Протокол.
    '-------------------------------
    Private Sub StartWriteProtokol()

        ' Creates the protocol folder if needed, builds a timestamped file name, opens the writer
        ' and writes the header. Every later Write helper depends on sw being set here.
        Try
            If Not System.IO.Directory.Exists(tbPathProtocol.Text.Trim) Then
                System.IO.Directory.CreateDirectory(tbPathProtocol.Text.Trim)
            End If

            strProtokolFileName = ""

            ' The separator is added only when the folder text does not already end in a
            ' backslash.
            If Mid(tbPathProtocol.Text.Trim, tbPathProtocol.Text.Trim.Length, 1) <> "\" Then
                strProtokolFileName = tbPathProtocol.Text.Trim & "\"
            Else
                strProtokolFileName = tbPathProtocol.Text.Trim
            End If

            ' The name is the folder, a timestamp in yyyy.MM.dd_HHmmss form and a suffix naming PS
            ' or VBK. With both boxes checked, both parts are appended in turn. FileMode.Create
            ' replaces any file of the same name.
            If ChckBoxMigrPS.Checked = True Then
                strProtokolFileName = strProtokolFileName & Format(Now, "yyyy.MM.dd_HHmmss") & "_Load_PS_xml_CB_RF.txt"
            End If

            If ChckBoxMigrVBK.Checked = True Then
                strProtokolFileName = strProtokolFileName & Format(Now, "yyyy.MM.dd_HHmmss") & "_Load_VBK_xml_CB_RF.txt"
            End If

            fsw = New System.IO.FileStream(strProtokolFileName, IO.FileMode.Create, IO.FileAccess.Write)
            ' Encoding.Default is the system ANSI code page, the one Notepad opens by default.
            sw = New System.IO.StreamWriter(fsw, System.Text.Encoding.Default)

            WriteRow(strProtokolFileName)
            WriteLine()
            WriteRow("ВК УВЭД 3.4.0")
            WriteEnter()
            WriteRow("Протокол загрузки информации из XML-файлов формата ЦБ РФ.")
            WriteEnter()

            WriteRow("Каталог с XML-файлами: " + tbPath.Text.Trim)
            WriteRow("Участник  ВЭД        : " + cmbResidents.Text.Trim)
            WriteRow("Начало загрузки      : " + Format(Now, "dd.MM.yyyy HH:mm:ss"))
            WriteLine()


        Catch expP As Exception
            ' sw set to Nothing is the failure signal that btnLoad checks right after this call.
            sw = Nothing
            MsgError("Ошибка при подготовке протокола загрузки: " + expP.Message.ToString, "Сообщение об ошибке")
        End Try

    End Sub

    ''' <summary>
    ''' All the Write helpers write straight to sw. They may run only between StartWriteProtokol and
    ''' CloseProtokol, while sw is open.
    ''' </summary>
    Private Sub WriteString(ByVal str As String)
        sw.Write(str)
    End Sub

    Private Sub WriteRow(ByVal str As String)
        sw.Write(str & Chr(13) & Chr(10))
    End Sub

    ''' <summary>
    ''' This counter decides in btnLoad whether the current file counts as good or bad. Error lines
    ''' are tab-indented and prefixed so they stand out in the protocol.
    ''' </summary>
    Private Sub WriteError(ByVal str As String)
        schetErrorsForOneFile = schetErrorsForOneFile + 1
        sw.Write(vbTab + "Ошибка! " & str & Chr(13) & Chr(10))
    End Sub

    Private Sub WriteLine()
        sw.Write("----------------------------------------------------------------------------" & Chr(13) & Chr(10))
    End Sub

    Private Sub WriteEnter()
        sw.Write(Chr(13) & Chr(10))
    End Sub

    Private Sub WriteEnter2()
        sw.Write(Chr(13) & Chr(10))
        sw.Write(Chr(13) & Chr(10))
    End Sub

    Private Sub WriteTab()
        sw.Write(vbTab)
    End Sub

    ''' <summary>
    ''' Writes a message and an exception text on two lines. Unlike WriteError, it does not add to
    ''' the per-file error count.
    ''' </summary>
    Private Sub WriteError2(ByVal str As String, ByVal ex As String)
        WriteRow(str)
        WriteTab()
        WriteRow(ex)
    End Sub

    ''' <summary>
    ''' Writes nothing when intALL is 0, for example when the first file threw before it was
    ''' counted.
    ''' </summary>
    Private Sub WriteSchet(ByVal intALL As Integer, ByVal intOK As Integer, ByVal intBAD As Integer)

        If intALL > 0 Then
            WriteLine()
            WriteRow("Всего обработано XML-файлов - " & vbTab & intALL.ToString)
            WriteTab()
            WriteRow("без ошибок - " & vbTab & vbTab & intOK.ToString)
            WriteTab()
            WriteRow("с ошибками - " & vbTab & vbTab & intBAD.ToString)
            WriteLine()
        End If

    End Sub

    ''' <summary>
    ''' Writes the totals and the end time, then closes the writer before its underlying stream. Any
    ''' failure, including sw being Nothing, is swallowed so that btnLoad's Finally can go on to
    ''' re-enable the controls.
    ''' </summary>
    Private Sub CloseProtokol()
        Try

            WriteEnter()
            WriteSchet(schetAll, schetOk, schetBad)
            WriteRow("Конец загрузки    : " + Format(Now, "dd.MM.yyyy HH:mm:ss"))
            WriteLine()

            sw.Close()
            fsw.Close()

        Catch expP As Exception
        End Try

    End Sub

    Private Sub btnProt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProt.Click
        OpenProtokol()
    End Sub

    ''' <summary>
    ''' Opens the current protocol in Notepad after checking that it exists. The quotes keep a path
    ''' with spaces as one argument, and NormalNoFocus leaves focus with the application.
    ''' </summary>
    Private Sub OpenProtokol()

        If System.IO.File.Exists(strProtokolFileName.Trim) = False Then
            MsgError("Не найден файл протокола: " + Chr(13) + Chr(10) + strProtokolFileName.Trim.ToString, "Сообщение об ошибке")
            Exit Sub
        End If

        Try
            Dim res As Integer = Shell("notepad.exe """ + strProtokolFileName + """", AppWinStyle.NormalNoFocus)
        Catch expP As Exception
            MsgError("Ошибка при открытии файла: " + strProtokolFileName + Chr(13) + Chr(10) + expP.Message.ToString, "Сообщение об ошибке")
        End Try

    End Sub

    ''' <summary>
    ''' Picks the source folder. A chosen folder is checked for existence, and the file list is then
    ''' rebuilt from it.
    ''' </summary>
    Private Sub BtnFolderBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFolderBrowser.Click

        Dim strCurDir As String
        Dim strErr As System.Exception

        strCurDir = tbPath.Text.Trim
        If strCurDir.Length > 0 Then
            If strCurDir.Substring(strCurDir.Length - 1, 1) = "\" Then
                strCurDir = strCurDir.Substring(0, strCurDir.Length - 1)
            End If

            Try
                If Dir(strCurDir, FileAttribute.Directory).Trim.Length <> 0 Then
                    FolderBrowserDialog2.SelectedPath = strCurDir
                End If
            Catch strErr
                'Перехватили ошибочку на несуществующем пути
            End Try
        End If


        If FolderBrowserDialog2.ShowDialog() = Windows.Forms.DialogResult.OK Then

            tbPath.Text = FolderBrowserDialog2.SelectedPath.Trim

            If Trim(tbPath.Text).Length = 0 Then
                Beep()
                MsgBox("Не выбран каталог с информацией.", MsgBoxStyle.Exclamation, Me.Text)
                tbPath.Focus()
                Exit Sub
            End If

            ' Dir returns an empty name when the chosen folder does not exist, so the list is not
            ' rebuilt from a missing folder.
            If Dir(tbPath.Text.Trim, FileAttribute.Directory).Trim.Length = 0 Then
                Beep()
                MsgBox("Указанный каталог c информацией не найден.", MsgBoxStyle.Exclamation, Me.Text)
                tbPath.Focus()
                Exit Sub
            End If

            Call FillListFile()
        End If

        FolderBrowserDialog2.Dispose()

    End Sub

    '------------------------------------------------------------------------
    'Заполнение списка файлов для выгрузки
    '------------------------------------------------------------------------
    Private Sub FillListFile()

        ' Rebuilds the list from scratch, so all check marks are lost on each call, including
        ' every toggle of either checkbox. The ".XML" extension is compared case-insensitively.
        Dim fileI As System.IO.FileInfo
        Dim dirInfo As System.IO.DirectoryInfo

        If Not (Trim(tbPath.Text).Length > 0) Then Exit Sub

        If Dir(tbPath.Text.Trim, FileAttribute.Directory).Trim.Length = 0 Then
            Exit Sub
        End If

        dirInfo = New System.IO.DirectoryInfo(tbPath.Text.Trim)

        ChkListFile.Items.Clear()

        For Each fileI In dirInfo.GetFiles()
            ' With the PS box on, names starting with PS are listed; with the VBK box on, names
            ' starting with VBK. No name can start with both, so each file appears at most once,
            ' and with both boxes off the list stays empty.
            If fileI.Extension.ToUpper = ".XML" Then
                If ChckBoxMigrPS.Checked = True Then
                    If fileI.Name.Substring(0, 2).ToUpper = "PS" Then
                        ChkListFile.Items.Add(fileI.Name)
                    End If
                End If
                If ChckBoxMigrVBK.Checked = True Then
                    If fileI.Name.Substring(0, 3).ToUpper = "VBK" Then
                        ChkListFile.Items.Add(fileI.Name)
                    End If
                End If
            End If
        Next fileI

    End Sub

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        FindInCmb(Me.cmbResidents, True)
    End Sub

    ''' <summary>
    ''' Toggling either checkbox relists the folder, so the list always matches the checkbox state.
    ''' </summary>
    Private Sub ChckBoxMigrPS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChckBoxMigrPS.CheckedChanged
        Call FillListFile()
    End Sub

    Private Sub ChckBoxMigrVBK_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChckBoxMigrVBK.CheckedChanged
        Call FillListFile()
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Call SelectAllFile()
    End Sub

    Private Sub btnUnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelectAll.Click
        Call UnSelectAllFile()
    End Sub

    ''' <summary>
    ''' Checks every item by index; UnSelectAllFile below does the reverse.
    ''' </summary>
    Private Sub SelectAllFile()
        Dim intI As Integer

        For intI = 0 To ChkListFile.Items.Count - 1
            ChkListFile.SetItemChecked(intI, True)
        Next

    End Sub

    Private Sub UnSelectAllFile()
        Dim intI As Integer

        For intI = 0 To ChkListFile.Items.Count - 1
            ChkListFile.SetItemChecked(intI, False)
        Next

    End Sub

    '-------------------------------------------------
    'Подготовка XML-файла для выгрузки информации
    'Вставка в XML-файл тегов XML-stylesheet & xml version
    'Замена спец. символа & на пробел в полях в Note
    '-------------------------------------------------
    Private Sub CorrectXML(ByVal fileName As String)

        ' Rewrites the source XML in place through the working copy rrr.xml in the temp folder.
        ' Blank lines are dropped, the xml declaration is moved ahead of a leading stylesheet
        ' instruction, and " & " is cleaned from later lines.
        Dim strHead1 As String
        Dim strHead2 As String
        Dim intNomStr As Integer                            'номер строки
        Dim bFL_stylesheet As Boolean = False
        Dim bFL_version As Boolean = False

        Dim fs As System.IO.StreamReader
        Dim rs As System.IO.StreamWriter
        Dim strForRead As String
        Dim strForWrite As String
        Dim bCopied As Boolean = False
        Dim bDone As Boolean = False

        Try

            ' A missing temp folder is logged as an error for this file. The copy below then fails
            ' too, and the Catch logs a second error.
            If Not System.IO.Directory.Exists(tbPathTemp.Text.Trim) Then
                WriteError("Не найден каталог для временных файлов " + tbPathTemp.Text.Trim + ".")
            End If

            'Удаление файла
            If System.IO.File.Exists(tbPathTemp.Text.Trim + "\" + "rrr.xml") Then
                ' rrr.xml is a fixed name and is cleared first, because File.Copy without
                ' overwrite throws when the target already exists.
                System.IO.File.Delete(tbPathTemp.Text.Trim + "\" + "rrr.xml")
            End If

            ' A missing source is reported by message box only, not WriteError, so it does not
            ' mark the file as bad.
            If System.IO.File.Exists(fileName) = False Then
                MsgBox("Не найден XML-файл " + fileName, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
                Exit Sub
            End If

            System.IO.File.Copy(fileName, tbPathTemp.Text.Trim + "\" + "rrr.xml")
            bCopied = True
            ' From here until the rewrite finishes, the only full copy of the source is rrr.xml in
            ' the temp folder. If the rewrite fails, the source is copied back from it before the
            ' method returns.
            System.IO.File.Delete(fileName)

            ' The writer recreates the source path and the reader reads the temp copy, both in
            ' code page 866, so text is written back in the encoding it was read in.
            rs = New System.IO.StreamWriter(fileName, False, System.Text.Encoding.GetEncoding(866))
            fs = New System.IO.StreamReader(tbPathTemp.Text.Trim + "\" + "rrr.xml", System.Text.Encoding.GetEncoding(866))

            ' Peek returns -1 at the end of the stream, which ends the loop.
            While fs.Peek() >= 0
                strForRead = fs.ReadLine()

                'Пустые строки не добавляем
                If strForRead.Trim.Length = 0 Then Continue While

                ' Only non-blank lines are counted, so the header checks below refer to the first
                ' three non-blank lines.
                intNomStr = intNomStr + 1

                'Замена символа & на пробел
                If intNomStr > 3 Then
                    ' From the fourth non-blank line on, each space-ampersand-space becomes one
                    ' space on any line. For example, "A & B" becomes "A B", while "A&B" and "A
                    ' &B" are left as they are.
                    strForWrite = strForRead.Replace(" & ", " ")
                    rs.WriteLine(strForWrite)
                Else
                    ' The first and second lines are held back when they are the stylesheet and
                    ' version instructions. Otherwise they are written at once.
                    If intNomStr = 1 Then
                        If strForRead.Trim.StartsWith("<?xml-stylesheet type=", StringComparison.Ordinal) Then
                            strHead1 = strForRead
                            bFL_stylesheet = True
                        Else
                            rs.WriteLine(strForRead)
                        End If
                    End If

                    If intNomStr = 2 Then
                        If strForRead.Trim.StartsWith("<?xml version=", StringComparison.Ordinal) Then
                            strHead2 = strForRead
                            bFL_version = True
                        Else
                            rs.WriteLine(strForRead)
                        End If
                    End If

                    'Вставка тегов xml-stylesheet и xml version в файл
                    If intNomStr = 3 And bFL_stylesheet And bFL_version Then
                        ' At the third line, held lines are written version first, then
                        ' stylesheet, then the line itself. Stylesheet, version, <root> becomes
                        ' version, stylesheet, <root>. A single held line is written just before
                        ' the third. A file with fewer than three non-blank lines never reaches
                        ' this point, so its held lines are not written.
                        rs.WriteLine(strHead2)
                        rs.WriteLine(strHead1)
                        rs.WriteLine(strForRead)
                    ElseIf intNomStr = 3 And bFL_stylesheet = False And bFL_version = False Then
                        rs.WriteLine(strForRead)
                    ElseIf intNomStr = 3 And bFL_stylesheet Then
                        rs.WriteLine(strHead1)
                        rs.WriteLine(strForRead)
                    ElseIf intNomStr = 3 And bFL_version Then
                        rs.WriteLine(strHead2)
                        rs.WriteLine(strForRead)
                    End If
                End If

                strForRead = ""
            End While

            rs.Flush()
            ' bDone is set only after the flush. Exit Sub still runs Finally, which closes both
            ' streams, and bDone stops the restore there.
            bDone = True
            Exit Sub
        Catch expP As Exception
            ' Logged through WriteError, so the file counts as bad. btnLoad still calls the loader
            ' for it afterwards.
            WriteError("Ошибка при копировании XML-файла в каталог для временных файлов " + tbPathTemp.Text.Trim + " :" + Chr(13) + Chr(10) + expP.Message.ToString)
        Finally
            'Закроем файл
            Try
                fs.Close()
                rs.Close()
            Catch expP As Exception
            End Try
            Try
                ' The restore runs only when this source was copied into rrr.xml and the rewrite
                ' did not finish. The copy then overwrites the partly written source.
                If bCopied And Not bDone Then
                    System.IO.File.Copy(tbPathTemp.Text.Trim + "\" + "rrr.xml", fileName, True)
                End If
            Catch expP As Exception
            End Try
        End Try

    End Sub

    '----------------------------------------------------------------------
    'Разбор имени файла "Информация о Паспорте сделки по Контракту (кредиту)". Формат ЦБ.
    '----------------------------------------------------------------------
    'PS2320010EI111106350001.xml - "Информация о Паспорте сделки по Контракту (кредиту)"
    '   PS           Имя
    '   2320010      Номер рег. в ЦБ РФ
    '   6            Номер Кредит=6, Контракт=1,2,3,4,9
    '   EI111106350001  - собственное имя файла cформированног ПБР

    'VBK11106350001.xml - "Информация о выписках по корреспондентскому счёту"
    '   VBK          Имя
    '   5605022      Номер рег. в ЦБ РФ
    '   1053540      Номер выписки
    '   34           Номер счёта по порядку
    '----------------------------------------------------------------------
    '----------------------------------------------------------------------
    Private Function RazborPSName(ByVal strFileName As String) As Boolean

        ' Shared fields are cleared first, so a rejected name never leaves the previous file's
        ' type or bank for the loaders.
        PS_Type = ""
        RegNum_Bank = ""
        BANK_ID = 0

        RazborPSName = False

        ' At least 11 characters are required, because the type digit sits at index 10 after the
        ' "PS" prefix and the eight bank digits.
        If strFileName.Trim.Length < 11 OrElse strFileName.Trim.Substring(0, 2).ToUpper <> "PS" Then
            WriteError("Неверный формат имени XML-файла ПС.")
            Exit Function
        End If

        '--------------------------
        'Определим тип ПС по Имени
        '--------------------------
        If strFileName.Trim.Substring(10, 1) = "5" Or strFileName.Trim.Substring(10, 1) = "6" Then
            ' The digit at index 10 decides the type: 5 or 6 gives KREDIT, and 1, 2, 3, 4 or 9
            ' gives KONTR. Any other character rejects the file.
            PS_Type = "KREDIT"
        ElseIf strFileName.Trim.Substring(10, 1) = "1" Or strFileName.Trim.Substring(10, 1) = "2" Or strFileName.Trim.Substring(10, 1) = "3" Or strFileName.Trim.Substring(10, 1) = "4" Or strFileName.Trim.Substring(10, 1) = "9" Then
            PS_Type = "KONTR"
        Else
            'Если XML - это ПС, то он однозначно должен либо Договор, либо Кредит (не Кредитная линия)
            WriteError("Невозможно определить тип ПС из имени XML-файла ПС.")
            Exit Function
        End If

        '------------------------------------------------------
        'Формирование Регномера + Порядн номера Банка по Имени
        '------------------------------------------------------
        RegNum_Bank = strFileName.Trim.Substring(2, 4) + "/" + strFileName.Trim.Substring(6, 4)

        ' Indices 2 to 5 and 6 to 9 are joined with a slash. For example, "PS123400561X.xml" gives
        ' "1234/0056", nine characters with the slash in fifth place.
        If Not (Mid(RegNum_Bank.Trim, 5, 1) = "/") Or Not (RegNum_Bank.Trim.Length = 9) Then
            'Ошибка при определении Регномера + Порядн номера Банка 
            WriteError("Невозможно определить регистрационный/порядковый номер Уполномоченного Банка из имени XML-файла ПС.")
            Exit Function
        End If

        '------------------------------------------------------
        'Определение BANK_ID по Регномеру + Порядн номеру Банка
        '------------------------------------------------------
        BANK_ID = DefBANK_ID_By_RegNum(RegNum_Bank)

        ' A BANK_ID of 0 from DefBANK_ID_By_RegNum is treated as not found. The logged message
        ' names the number that must be registered.
        If BANK_ID = 0 Then
            'Ошибка при определении Регномера + Порядн номера Банка 
            WriteError("Уполномоченный Банк не найден в базе данных." + Chr(13) + Chr(10) + "Заведите учётную информацию об Уполномоченном Банке с регистрационным/порядковым номером: " + RegNum_Bank.Trim)
            Exit Function
        End If


        ' Final guard: the function returns True only when both the type and the bank are set.
        If PS_Type = "" Or BANK_ID = 0 Then
            WriteError("Невозможно выполнить разбор имени XML-файла ПС.")
            Exit Function
        End If

        RazborPSName = True

    End Function


End Class
End Namespace
