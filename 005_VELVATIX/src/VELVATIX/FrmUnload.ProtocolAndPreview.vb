' Builds the unload protocol text file, the XML file name and the unload journal record for the
' form, and handles its folder pickers, bank and resident pickers and document previews.
' MakeXMLFileName sets the shared timestamp strings and strXmlFileName. StartWriteProtokol and
' Add_JOURNAL_UNLOAD read those values, so it must run first. StartWriteProtokol opens the shared
' writer sw, the Write helpers append to it, and CloseProtokol closes it. Changing the bank or
' resident refreshes the preview name and enables BtnMakeDS. PreviewDoc chooses a report from the
' grid's current table style.
Imports System.Xml
Imports System.Xml.Serialization

Imports System.IO
Imports System.Text


Namespace VELVATIX
Partial Public Class FrmUnload
    Inherits System.Windows.Forms.Form


#Region "Объявление переменных"


#End Region


#Region "Общая функция - преобразование значения строки DS_DOP в текст"

    ''' <summary>
    ''' Turns one DataSet cell into SQL literal text by checking its runtime type name. DBNull gives
    ''' the bare word NULL. Strings go through Common.CheckQuotes and Common.DeleteCRLF and are then
    ''' wrapped in single quotes. Decimals and Guids are also quoted. Dates go through the two
    ''' Common date formatters without quotes being added here. Any other type, such as an Integer
    ''' 5, is returned as its plain ToString, "5". The ByRef argument is only read.
    ''' </summary>
    Private Function GetValueDSItem(ByRef pDSItem As Object) As String
        Dim strResult As String = "NULL"

        If Not IsDBNull(pDSItem) Then
            Dim strTmp As String
            ' The type name and each case label are both uppercased, so the match ignores case.
            Select Case pDSItem.GetType.ToString.Trim.ToUpper
                Case "System.DateTime".ToUpper
                    strResult = Common.FormatDateForSQL(Common.FormatDateForDDdotMMdotYYYY(pDSItem))
                Case "System.String".ToUpper
                    strTmp = Common.CheckQuotes(pDSItem.ToString)
                    strResult = "'" & Common.DeleteCRLF(strTmp) & "'"
                Case "System.Decimal".ToUpper
                    strResult = "'" & Common.FormatSumForSQLLoad(pDSItem.ToString) & "'"
                Case "System.Guid".ToUpper
                    strResult = "'" & pDSItem.ToString & "'"
                Case Else
                    strResult = pDSItem.ToString
            End Select
        End If
        Return strResult
    End Function

#End Region


    Private Sub BtnFolderProtokol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFolderProtokol.Click
        Dim strPath As String = tbPathProtocol.Text.Trim

        'проверка наличия папки, если не существует то установка на корень
        If strPath.Length > 0 Then
            ' Drops one trailing backslash so that Dir gets the folder itself.
            If strPath.Substring(strPath.Length - 1, 1) = "\" Then strPath = strPath.Substring(0, strPath.Length - 1)

            Try
                ' Dir returns an empty string when nothing matches, so a length of 0 converts to
                ' False. Errors from a bad path are swallowed, and the dialog then opens at its
                ' default location.
                If FileSystem.Dir(strPath, FileAttribute.Directory).Trim.Length Then
                    Me.FolderBrowserDialog1.SelectedPath = strPath
                End If
            Catch ex As Exception
            End Try
        End If

        'диалог выбора
        If Me.FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Me.tbPathProtocol.Text = Me.FolderBrowserDialog1.SelectedPath
        End If
        ' The dialog is disposed after each use. The chosen path is kept only in the text box.
        Me.FolderBrowserDialog1.Dispose()
    End Sub



#Region "Работа с протоколом выгрузки"

    'Подготовка протокола
    Private Sub StartWriteProtokol()
        ' Any failure here is shown in a message box only. sw may then stay unopened, and the
        ' Write helpers below write straight to sw without checking it.
        Try
            If Not Directory.Exists(Me.tbPathProtocol.Text.Trim) Then
                Directory.CreateDirectory(Me.tbPathProtocol.Text.Trim)
            End If

            ' The name comes from strD_UNLOAD_for_Protocol_Name, which MakeXMLFileName fills with
            ' the pattern yyyy.MM.dd_HHmmss, so each unload gets its own protocol file.
            strProtokolFileName_Short = strD_UNLOAD_for_Protocol_Name & "_Unload_xml_ASVKB.txt"
            strProtokolFileName = Me.tbPathProtocol.Text.Trim & "\" & strProtokolFileName_Short

            ' FileMode.Create overwrites any existing file with the same name.
            fsw = New FileStream(strProtokolFileName, FileMode.Create, FileAccess.Write)
            ' Encoding.Default writes in the system's ANSI code page.
            sw = New StreamWriter(fsw, System.Text.Encoding.Default) 'создание промежуточного StreamWriter для работы "fsw"

            WriteRow(strProtokolFileName)
            WriteLine()

            WriteRow("ВК УВЭД 3.4.0")
            WriteEnter()

            WriteRow("Протокол формирования XML-файла для передачи в Банк (обмен с АСВКБ).")
            ' Relies on strXmlFileName already having been set by MakeXMLFileName.
            WriteRow("XML-файл      : " & Me.tbPathXmlFile.Text.Trim & "\" & strXmlFileName)
            WriteRow("Дата передачи : " & strD_UNLOAD_for_Protocol)
            WriteLine()
            WriteEnter()


        Catch ex As Exception
            Common.MsgError("Ошибка при подготовке протокола передачи: " & ex.Message.ToString, "Сообщение об ошибке")
        End Try
    End Sub


    'функция записи строки в файл протокола
    Private Sub WriteString(ByVal str As String)
        sw.Write(str)
    End Sub


    'функция записи строки в файл протокола и перевода каретки
    Private Sub WriteRow(ByVal str As String)
        ' Every row ends with CRLF, so the protocol always uses Windows line breaks.
        sw.Write(str + vbCrLf)
    End Sub


    'Запись линии-разделителя
    Private Sub WriteLine()
        sw.Write("----------------------------------------------------------------------------" & vbCrLf)
    End Sub


    'Запись пустой строки-пробела
    Private Sub WriteEnter()
        sw.Write(vbCrLf)
    End Sub


    'Запись двух пустых строк-пробелов
    Private Sub WriteEnter2()
        sw.Write(vbCrLf + vbCrLf)
    End Sub


    'Запись табулятора
    Private Sub WriteTab()
        sw.Write(vbTab)
    End Sub


    'Запись в Протокол ошибки
    Private Sub WriteError(ByVal str As String, ByVal ex As String)
        ' The message goes on one row and the exception text on the next, indented by a tab.
        WriteRow(str)
        WriteTab()
        WriteRow(ex)
    End Sub


    'Протокол - обновление счетчиков
    Private Sub WriteSchet(ByVal intINSERT As Integer, ByVal intUPDATE As Integer, ByVal intALL As Integer, ByVal intOK As Integer, ByVal intBAD As Integer)
        ' Insert and update counts are always written. The total, good and bad counts appear only
        ' when intALL is above 0, and a separator line closes the block either way.
        WriteRow("Добавление - " & intINSERT)
        WriteRow("Обновление - " & intUPDATE)

        If intALL > 0 Then
            WriteRow("Всего обработано записей - " & vbTab & intALL.ToString)
            WriteTab()
            WriteRow("без ошибок - " & vbTab & vbTab & intOK.ToString)
            WriteTab()
            WriteRow("с ошибками - " & vbTab & vbTab & intBAD.ToString)
        End If
        WriteLine()
    End Sub


    'Закрытие протокола
    Private Sub CloseProtokol()
        Try
            ' Stamps the current time as the end of the transfer before closing.
            WriteRow("Конец передачи : " & Format(Now, "dd.MM.yyyy HH:mm:ss"))
            WriteLine()

            ' Closing the writer flushes its buffered text before the underlying stream is closed.
            ' Exceptions are ignored, so calling this without an open protocol shows nothing.
            sw.Close()
            fsw.Close()
        Catch ex As Exception

        End Try

    End Sub


    'открытие файла протокола
    Private Sub btnProt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProt.Click
        OpenProtokol()
    End Sub


    Private Sub OpenProtokol()
        ' strProtokolFileName is set only by StartWriteProtokol. Before that the existence check
        ' fails and an error message is shown instead.
        If Not (System.IO.File.Exists(strProtokolFileName.Trim)) Then
            Common.MsgError("Не найден файл протокола: " & vbCrLf & strProtokolFileName.Trim.ToString, "Сообщение об ошибке")
            Exit Sub
        End If

        'создание процесса
        Try
            Dim intRC As Integer
            ' Shell opens Notepad without taking focus and returns the process id into intRC.
            intRC = Shell("notepad.exe " & strProtokolFileName, AppWinStyle.NormalNoFocus)
        Catch ex As Exception
            Common.MsgError("Ошибка при открытии файла: " & strProtokolFileName & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
        End Try

    End Sub

#End Region


    Private Sub btnFindResident_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        ' Lets the user search the resident list. FindInCmb works the same way for the bank list
        ' below.
        VELVATIX.REFRESH.FindInCmb(Me.cmbResidents, True)
    End Sub


    Private Sub btnFindBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindBank.Click
        VELVATIX.REFRESH.FindInCmb(Me.cmbBanks, True)
    End Sub


    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        'заполнение поля РегНомера
        If Me.cmbBanks.SelectedIndex >= 0 Then
            ' SelectedIndex is used as a row index into DS_Banks, so the combo items must be in
            ' the same order as the table rows.
            Me.TxtRegNum.Text = DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex)("REGNB").ToString.Trim
            Me.intBANK_ID = DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex)("BANK_ID")
        Else
            Me.TxtRegNum.Text = ""
            ' With no selection, the bank id resets to 0 and the registration number is cleared.
            Me.intBANK_ID = 0
        End If

        ' Refreshes the preview file name and the state of BtnMakeDS before calling
        ' ResetGbXmlContent.
        MakeXMLFileNameForShow()

        ResetGbXmlContent()
    End Sub


    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        'заполнение поля ИНН
        If Me.cmbResidents.SelectedIndex >= 0 Then
            Me.TxtINN.Text = DS_Residents.Tables(0).Rows(Me.cmbResidents.SelectedIndex)("INN").ToString.Trim
            ' Same index mapping as the bank list: the combo order must match the rows of
            ' DS_Residents.
            Me.intRESIDENT_ID = DS_Residents.Tables(0).Rows(Me.cmbResidents.SelectedIndex)("RESIDENT_ID")
        Else
            Me.TxtINN.Text = ""
            Me.intRESIDENT_ID = 0
        End If

        MakeXMLFileNameForShow()

        ResetGbXmlContent()
    End Sub


    ''' <summary>
    ''' Builds only a display name in the form INN_bank_yyyyMMdd followed by the literal xxxxxx.oub
    ''' in place of the time. The bank part is the first four characters of the registration number
    ''' plus characters six to nine. For example, "1234/5678" gives "12345678". A registration
    ''' number shorter than nine characters makes Substring throw, and the error is shown in a
    ''' message box.
    ''' </summary>
    Private Sub MakeXMLFileNameForShow()
        Dim strB As String = ""
        Dim strINN As String = ""

        Try
            If Me.TxtRegNum.Text.Trim.Length > 0 Then
                strB = Me.TxtRegNum.Text.Trim.Substring(0, 4) & Me.TxtRegNum.Text.Trim.Substring(5, 4)
            End If

            If Me.TxtINN.Text.Trim.Length > 0 Then
                strINN = Me.TxtINN.Text.Trim
            End If

            Me.TxtXMLFileName.Text = strINN & "_" & strB & "_" & Format(Now, "yyyyMMdd") & "xxxxxx.oub"

            ' Building the data set is allowed only once both the INN and the registration number
            ' are filled in.
            If Me.TxtRegNum.Text.Trim.Length > 0 And Me.TxtINN.Text.Trim.Length > 0 Then
                Me.BtnMakeDS.Enabled = True
            Else
                Me.BtnMakeDS.Enabled = False
            End If

        Catch ex As Exception
            Common.MsgError("Ошибка при формировании имени XML-файла: " & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
        End Try
    End Sub


    ''' <summary>
    ''' Picks a final XML file name and sets every timestamp string the protocol and journal use. It
    ''' makes at most six attempts: intCount goes from 1 to 6. Each attempt takes the current time,
    ''' builds the name to the second and asks U_JOURNAL_UNLOAD_CHECK for a return code.
    ''' </summary>
    Private Sub MakeXMLFileName()
        'запись в журнал выгрузок новой записи
        Dim dadC As SqlClient.SqlDataAdapter

        Dim dsC As New Data.DataSet

        Dim intRC As Integer = -99

        Dim intCount As Integer = 0
        Dim Ctime As DateTime

        ' The loop stops on RC 0, after six attempts, or on an unknown code or exception. If all
        ' six attempts return 10, strXmlFileName keeps the last name tried.
        While Not intRC = 0 And intCount <= 5
            intCount += 1
            Ctime = Now

            ' strD_UNLOAD has minute precision and is the value written to the journal. The other
            ' three strings add seconds for display and for file names.
            strD_UNLOAD = Format(Ctime, "yyyyMMdd HH:mm")
            strD_UNLOAD_with_Sec = Format(Ctime, "yyyyMMdd HH:mm:ss")
            strD_UNLOAD_for_Protocol = Format(Ctime, "dd.MM.yyyy HH:mm:ss")
            strD_UNLOAD_for_Protocol_Name = Format(Ctime, "yyyy.MM.dd_HHmmss")

            Me.strXmlFileName = Me.TxtINN.Text.Trim & "_" _
                & Me.TxtRegNum.Text.Trim.Substring(0, 4) & Me.TxtRegNum.Text.Trim.Substring(5, 4) & "_" _
                & Format(Ctime, "yyyyMMddHHmmss") & ".oub"

            Try
                dadC = New SqlClient.SqlDataAdapter("EXECUTE U_JOURNAL_UNLOAD_CHECK @BANK_ID      = " & Me.intBANK_ID.ToString & _
                                                        ",  @RESIDENT_ID  = " & Me.intRESIDENT_ID.ToString & _
                                                        ",  @FILE_UNLOAD  = @FILE_UNLOAD" & _
                                                        ",  @RC            = 0", _
                                                    GLOBAL.gConString)
                ' The file name is passed as a parameter, while both ids are concatenated as
                ' integers.
                dadC.SelectCommand.Parameters.AddWithValue("@FILE_UNLOAD", Me.strXmlFileName.Trim)
                ' Clearing the set first keeps Rows(0) pointing at this attempt's result, because
                ' Fill would otherwise append rows to the table left from the previous attempt.
                dsC.Clear()
                dadC.Fill(dsC)
                intRC = dsC.Tables(0).Rows(0)("RC")

                Select Case intRC
                    Case 10
                        ' Waiting one second means the next attempt builds a name with a different
                        ' seconds value.
                        Common.WaitXSeconds(1)
                    Case 0
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_JOURNAL_UNLOAD_CHECK: " & intRC.ToString, "Сообщение для программиста")
                        Exit While
                End Select
            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_JOURNAL_UNLOAD_CHECK: " & vbCrLf & ex.Message.ToString, Me.Text)
                Exit While
            Finally
                GLOBAL.gConString.Close()
            End Try
        End While


    End Sub


    ''' <summary>
    ''' Records the finished unload in the journal through U_JOURNAL_UNLOAD_INSERT. It uses the file
    ''' name, strD_UNLOAD and the short protocol name set by MakeXMLFileName and StartWriteProtokol,
    ''' so both must have run first.
    ''' </summary>
    Private Sub Add_JOURNAL_UNLOAD()
        Dim dadC As SqlClient.SqlDataAdapter

        Dim dsC As New Data.DataSet

        Dim intRC As Integer

        Try
            ' Each flag is sent as the literal '*' when its integer equals 1 and as NULL
            ' otherwise.
            dadC = New SqlClient.SqlDataAdapter("EXECUTE U_JOURNAL_UNLOAD_INSERT @RESIDENT_ID                  = " & Me.intRESIDENT_ID.ToString & _
                                                    ",  @BANK_ID                      = " & Me.intBANK_ID.ToString & _
                                                    ",  @FILE_UNLOAD                  = @FILE_UNLOAD" & _
                                                    ",  @FILE_UNLOAD_PATH             = @FILE_UNLOAD_PATH" & _
                                                    ",  @D_UNLOAD                     = @D_UNLOAD" & _
                                                    ",  @USER_ID" & vbTab & "                    = @USER_ID" & _
                                                    ", @PROTOCOL_FILE_NAME           = @PROTOCOL_FILE_NAME" & _
                                                    ",  @PROTOCOL_PATH                = @PROTOCOL_PATH" & _
                                                    ",  @FLAG_D_PRED_BANK_SPR_CONFIRM = " & CStr(IIf(intFlag_D_PRED_BANK_SPR_CONFIRM = 1, "'*'", "NULL")).ToString & _
                                                    ", @FLAG_D_PRED_BANK_SPR_VAL_OPR = " & CStr(IIf(intFlag_D_PRED_BANK_SPR_VAL_OPR = 1, "'*'", "NULL")).ToString & _
                                                    ", @FLAG_D_PRED_BANK_SPR_RUB     = " & CStr(IIf(intFlag_D_PRED_BANK_SPR_RUB = 1, "'*'", "NULL")).ToString & _
                                                    ", @RC            = 0", _
                                                GLOBAL.gConString)
            dadC.SelectCommand.Parameters.AddWithValue("@FILE_UNLOAD", Me.strXmlFileName.Trim)
            dadC.SelectCommand.Parameters.AddWithValue("@FILE_UNLOAD_PATH", Me.tbPathXmlFile.Text.Trim)
            dadC.SelectCommand.Parameters.AddWithValue("@D_UNLOAD", Me.strD_UNLOAD.Trim)
            dadC.SelectCommand.Parameters.AddWithValue("@USER_ID", GLOBAL.gAppUserName & "")
            dadC.SelectCommand.Parameters.AddWithValue("@PROTOCOL_FILE_NAME", Me.strProtokolFileName_Short.Trim)
            dadC.SelectCommand.Parameters.AddWithValue("@PROTOCOL_PATH", Me.tbPathProtocol.Text.Trim)
            dadC.Fill(dsC)
            intRC = dsC.Tables(0).Rows(0)("RC")
            ' Return codes 0, 20 and 10 are accepted without a message. Any other code is shown to
            ' the user.
            Select Case intRC
                Case 0

                Case 20

                Case 10

                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_JOURNAL_UNLOAD_INSERT: " & intRC.ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_JOURNAL_UNLOAD_INSERT: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            GLOBAL.gConString.Close()
        End Try
    End Sub


    Private Sub BtnFolderXmlFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFolderXmlFile.Click
        Dim strPath As String = Me.tbPathXmlFile.Text.Trim

        'проверка наличия папки, если не существует то установка на корень
        If strPath.Length > 0 Then
            ' Same folder check as the protocol picker, applied to the XML output folder.
            If strPath.Substring(strPath.Length - 1, 1) = "\" Then strPath = strPath.Substring(0, strPath.Length - 1)

            Try
                If FileSystem.Dir(strPath, FileAttribute.Directory).Trim.Length Then
                    Me.FolderBrowserDialog1.SelectedPath = strPath
                End If
            Catch ex As Exception
            End Try
        End If

        'диалог выбора
        If Me.FolderBrowserDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Me.tbPathXmlFile.Text = Me.FolderBrowserDialog1.SelectedPath
        End If
        Me.FolderBrowserDialog1.Dispose()
    End Sub


    Private Sub BtnMakeDS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMakeDS.Click
        ' Passes True to MakeDSForShow.
        MakeDSForShow(True)
    End Sub


    Private Sub BtnPreviewDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPreviewDoc.Click
        PreviewDoc()
    End Sub


    Private Sub PreviewDoc()
        ' Does nothing when the grid has no current row.
        If Me.GridDoc.CurrentRowIndex < 0 Then Exit Sub

        ' The grid's table style mapping name decides which report opens. Any other mapping name
        ' opens nothing.
        Select Case Me.ts.MappingName.Trim.ToString
            Case "U_PS"
                Preview_PS()

            Case "U_SPR_CONFIRM"
                Preview_SPR_CONFIRM()

            Case "U_SPR_VAL_OPR"
                Preview_SPR_VAL_OPR()

            Case "U_SPR_RUB"
                Preview_SPR_RUB()
        End Select
    End Sub


    Private Sub Preview_PS()
        Dim FrmReportViewer1 As New FrmReportViewer

        ' Columns are found by name through TSGrids, so the lookup still works if the column order
        ' in the table style changes.
        Dim strPS_ID As String = Me.GridDoc(Me.GridDoc.CurrentRowIndex, _
           TSGrids.GetColNumberByName(Me.ts, Me.tsColumnsCount, "PS_ID")).ToString

        Dim strNumber As String = Me.GridDoc(Me.GridDoc.CurrentRowIndex, _
           TSGrids.GetColNumberByName(Me.ts, Me.tsColumnsCount, "N_PS")).ToString

        ' VK.IsNumberPSKontract decides from the number whether the contract report or the credit
        ' report is built.
        If VK.IsNumberPSKontract(strNumber) Then
            FrmReportViewer1.Text = "Просмотр Паспорта сделки (контракты)"
            FrmReportViewer1.Show()
            'Формируем Отчёт
            FrmReportViewer.Print_Contract(0, Me.intRESIDENT_ID.ToString, strPS_ID, strNumber)
        Else
            FrmReportViewer1.Text = "Просмотр Паспорта сделки (кредитные договоры)"
            FrmReportViewer1.Show()

            'Формируем Отчёт
            FrmReportViewer.Print_Credit(0, Me.intRESIDENT_ID.ToString, strPS_ID, strNumber)
        End If
    End Sub


    Private Sub Preview_SPR_CONFIRM()
        Dim FrmReportViewer1 As New FrmReportViewer
        ' Despite its name, this variable holds a string. CInt below throws if the cell is empty
        ' or not numeric.
        Dim intPS_ID As String = Me.GridDoc(Me.GridDoc.CurrentRowIndex, _
            TSGrids.GetColNumberByName(Me.ts, Me.tsColumnsCount, "PS_ID")).ToString

        Dim intSPR_ID As String = Me.GridDoc(Me.GridDoc.CurrentRowIndex, _
            TSGrids.GetColNumberByName(Me.ts, Me.tsColumnsCount, "SPR_ID")).ToString


        FrmReportViewer1.Text = "Справка о подтверждающих документах"
        FrmReportViewer1.Show()
        'печать
        FrmReportViewer.Print_SPR_CONFIRM(0, CInt(intSPR_ID), CInt(intPS_ID), Me.intRESIDENT_ID)
    End Sub


    Private Sub Preview_SPR_VAL_OPR()
        Dim FrmReportViewer1 As New FrmReportViewer
        ' The same CInt conversion applies here: an empty or non-numeric SPR_ID cell throws.
        Dim intSPR_ID As String = Me.GridDoc(Me.GridDoc.CurrentRowIndex, _
            TSGrids.GetColNumberByName(Me.ts, Me.tsColumnsCount, "SPR_ID")).ToString

        FrmReportViewer1.Text = "Справка о валютных операциях"
        FrmReportViewer1.Show()
        'печать
        FrmReportViewer.Print_SPR_VAL_OPR(0, CInt(intSPR_ID), Me.intRESIDENT_ID)

    End Sub


    Private Sub Preview_SPR_RUB()
        Dim FrmReportViewer1 As New FrmReportViewer
        ' The same CInt conversion applies: an empty or non-numeric SPR_ID cell throws.
        Dim intSPR_ID As String = Me.GridDoc(Me.GridDoc.CurrentRowIndex, _
            TSGrids.GetColNumberByName(Me.ts, Me.tsColumnsCount, "SPR_ID")).ToString

        FrmReportViewer1.Text = "Справка о поступлении валюты РФ"
        FrmReportViewer1.Show()
        'печать
        FrmReportViewer.Print_SPR_RUB(0, CInt(intSPR_ID), Me.intRESIDENT_ID)

    End Sub


    'Снятие выделения - Подтверждение
    Private Sub ChkSPR_CONFIRM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSPR_CONFIRM.CheckedChanged
        ' The matching flag checkbox can be used only while its document type is selected. The two
        ' handlers below do the same for their own pair.
        Me.ChkFlagSPR_CONFIRM.Enabled = Me.ChkSPR_CONFIRM.Checked
    End Sub


    Private Sub ChkSPR_RUB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSPR_RUB.CheckedChanged
        Me.ChkFlagSPR_RUB.Enabled = Me.ChkSPR_RUB.Checked
    End Sub


    Private Sub ChkSPR_VAL_OPR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSPR_VAL_OPR.CheckedChanged
        Me.ChkFlagSPR_VAL_OPR.Enabled = Me.ChkSPR_VAL_OPR.Checked
    End Sub


    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click
        Dim FrmUnload_Jour1 As New FrmUnload_Jour
        ' The journal form opens modally, so this form waits until it is closed.
        FrmUnload_Jour1.ShowDialog()
    End Sub


End Class
End Namespace
