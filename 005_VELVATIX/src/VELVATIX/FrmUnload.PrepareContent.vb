Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Data.SqlClient

Namespace VELVATIX
' The preparing half of "Передача информации в Банк": what the participant has ready for the chosen bank
' is read into DSXml and counted per kind (BtnMakeDS), shown in the content grid (btnShow*), and reset
' whenever the bank or the participant changes; btnUnload then writes it.
Partial Public Class FrmUnload

    ''' <summary>
    ''' Forgets the prepared content: counts back to 0, grid emptied, sending off until it is prepared
    ''' again. Preparing is possible once a bank and a participant are chosen.
    ''' </summary>
    Private Sub ResetGbXmlContent()
        DSXml = New DataSet
        TxtCount_PS.Text = "0"
        TxtCount_SPR_CONFIRM.Text = "0"
        TxtCount_SPR_VAL_OPR.Text = "0"
        TxtCount_SPR_RUB.Text = "0"
        GridDoc.DataSource = Nothing
        GridDoc.TableStyles.Clear()
        GridDoc.CaptionVisible = False
        GridDocCount = 0
        LbCount.Text = ""
        BtnPreviewDoc.Enabled = False
        GbXmlContent.Enabled = False
        btnUnload.Enabled = False
        BtnMakeDS.Enabled = (intBANK_ID <> 0 And intRESIDENT_ID <> 0)
    End Sub

    ''' <summary>
    ''' Reads what U_EXPORT_TO_ASVKB would send for the chosen bank and participant without sending it
    ''' (no file name or unload date, so nothing is marked as sent) into DSXml, under the table names
    ''' btnUnload gives them, and shows the count of each kind. pShowMsg: tell the user when there is
    ''' nothing to send (after a send the content is re-read silently).
    ''' </summary>
    Private Sub MakeDSForShow(ByVal pShowMsg As Boolean)
        Dim DS As New DataSet
        If intBANK_ID = 0 Or intRESIDENT_ID = 0 Then
            If pShowMsg Then MsgBox("Выберите Уполномоченный Банк и Участника ВЭД.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim DA As New SqlDataAdapter("EXECUTE U_EXPORT_TO_ASVKB @BANK_ID = " + intBANK_ID.ToString + _
                                         ",  @RESIDENT_ID = " + intRESIDENT_ID.ToString + _
                                         ",  @FILE_UNLOAD = NULL,  @D_UNLOAD = NULL" + _
                                         ",  @FLAG_PS = 1,  @FLAG_SPR_CONFIRM = 1,  @FLAG_SPR_VAL_OPR = 1,  @FLAG_SPR_RUB = 1" + _
                                         ",  @FLAG_D_PRED_BANK_SPR_CONFIRM = 0,  @FLAG_D_PRED_BANK_SPR_VAL_OPR = 0,  @FLAG_D_PRED_BANK_SPR_RUB = 0", gConString)
            DA.SelectCommand.CommandTimeout = 300
            DA.Fill(DS)
            Dim aNames() As String = {"U_PS", "U_RAZRESH", "U_ZAIM", "U_TRANSH", "U_GRAF_PLAT", "U_GRAF_VOZVR", "U_SPR_CONFIRM", _
                                      "U_SPR_CONFIRM_ALL", "U_SPR_VAL_OPR", "U_SPR_VAL_OPR_ALL", "U_SPR_RUB", "U_SPR_RUB_ALL"}
            For i As Integer = 0 To Math.Min(DS.Tables.Count, aNames.Length) - 1
                DS.Tables(i).TableName = aNames(i)
            Next
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_EXPORT_TO_ASVKB." + vbNewLine + ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
            Cursor.Current = Cursors.Default
        End Try

        ResetGbXmlContent()
        DSXml = DS
        TxtCount_PS.Text = CountRows("U_PS").ToString
        TxtCount_SPR_CONFIRM.Text = CountRows("U_SPR_CONFIRM").ToString
        TxtCount_SPR_VAL_OPR.Text = CountRows("U_SPR_VAL_OPR").ToString
        TxtCount_SPR_RUB.Text = CountRows("U_SPR_RUB").ToString
        Dim intAll As Integer = CountRows("U_PS") + CountRows("U_SPR_CONFIRM") + CountRows("U_SPR_VAL_OPR") + CountRows("U_SPR_RUB")
        GbXmlContent.Enabled = True
        btnUnload.Enabled = intAll > 0
        If intAll = 0 And pShowMsg Then
            MsgBox("Нет информации для передачи в Банк.", MsgBoxStyle.Information, Me.Text)
        End If
    End Sub

    Private Function CountRows(ByVal pTable As String) As Integer
        If DSXml.Tables.IndexOf(pTable) < 0 Then Return 0
        Return DSXml.Tables(pTable).Rows.Count
    End Function

    ''' <summary>
    ''' Shows the PS (projects) of the prepared content, like FillGrid_SPR_CONFIRM shows the PD certificates.
    ''' </summary>
    Private Sub FillGrid_PS()
        Try
            GridDoc.CaptionVisible = True
            GridDoc.CaptionText = "Проекты Паспортов сделок"
            LbCount.Text = ""
            GridDocCount = 0
            BtnPreviewDoc.Enabled = False
            GridDoc.DataSource = Nothing
            GridDoc.TableStyles.Clear()
            GridDoc.DataSource = DSXml.Tables("U_PS")

            tsColumnsCount = 0
            ts.GridColumnStyles.Clear()
            ts.AllowSorting = False
            ts.ReadOnly = True
            ts.ColumnHeadersVisible = True
            ts.MappingName = "U_PS"
            ts.RowHeadersVisible = True
            ts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            ts.AlternatingBackColor = Color.LightGray
            ts.BackColor = Color.WhiteSmoke
            ts.PreferredRowHeight = 19

            ' Name, header, width, alignment, format of the columns shown; PS_ID is kept hidden for Preview_PS.
            Dim aCols(,) As Object = {{"PS_ID", "PS_ID", 0, HorizontalAlignment.Left, ""}, _
                                      {"N_PS", "Номер" & vbNewLine & "Паспорта сделки", 170, HorizontalAlignment.Left, ""}, _
                                      {"D_PS", "Дата" & vbNewLine & "ПС", 70, HorizontalAlignment.Center, "dd.MM.yyyy"}, _
                                      {"N_KONTR", "Номер" & vbNewLine & "контракта", 110, HorizontalAlignment.Left, ""}, _
                                      {"D_KONTR", "Дата" & vbNewLine & "контракта", 70, HorizontalAlignment.Center, "dd.MM.yyyy"}, _
                                      {"KVALK", "Код" & vbNewLine & "валюты", 50, HorizontalAlignment.Center, ""}, _
                                      {"SUMK", "Сумма", 100, HorizontalAlignment.Right, ""}, _
                                      {"D_END", "Дата" & vbNewLine & "завершения", 70, HorizontalAlignment.Center, "dd.MM.yyyy"}, _
                                      {"NAMEP", "Иностранный" & vbNewLine & "контрагент", 200, HorizontalAlignment.Left, ""}}
            For i As Integer = 0 To aCols.GetUpperBound(0)
                If DSXml.Tables("U_PS").Columns.Contains(CStr(aCols(i, 0))) Then
                    Dim tsColumn As New DataGridTextBoxColumn
                    tsColumn.ReadOnly = True
                    tsColumn.NullText = ""
                    tsColumn.MappingName = aCols(i, 0)
                    tsColumn.HeaderText = aCols(i, 1)
                    tsColumn.Width = aCols(i, 2)
                    tsColumn.Alignment = aCols(i, 3)
                    tsColumn.Format = aCols(i, 4)
                    ts.GridColumnStyles.Add(tsColumn)
                    tsColumnsCount = tsColumnsCount + 1
                End If
            Next
            GridDoc.TableStyles.Clear()
            GridDoc.TableStyles.Add(ts)

            GridDocCount = DSXml.Tables("U_PS").Rows.Count()
            LbCount.Text = IIf(GridDocCount = 0, "0", (GridDoc.CurrentRowIndex + 1).ToString) & " / " & GridDocCount.ToString
            If GridDocCount > 0 Then BtnPreviewDoc.Enabled = True
        Catch ex As Exception
            Common.MsgError("Ошибка при просмотре Проектов Паспортов сделок." & vbNewLine & ex.Message.ToString, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' What sending needs: a bank and a participant, a kind chosen that has documents, and existing
    ''' folders for the XML file and the protocol.
    ''' </summary>
    Private Function Check() As Boolean
        If intBANK_ID = 0 Then
            MsgBox("Не выбран Уполномоченный Банк.", MsgBoxStyle.Exclamation, Me.Text)
            cmbBanks.Focus()
            Return False
        End If
        If intRESIDENT_ID = 0 Then
            MsgBox("Не выбран Участник ВЭД.", MsgBoxStyle.Exclamation, Me.Text)
            cmbResidents.Focus()
            Return False
        End If
        If Not (ChkPS.Checked And CInt(TxtCount_PS.Text) > 0) And Not (ChkSPR_CONFIRM.Checked And CInt(TxtCount_SPR_CONFIRM.Text) > 0) _
           And Not (ChkSPR_VAL_OPR.Checked And CInt(TxtCount_SPR_VAL_OPR.Text) > 0) And Not (ChkSPR_RUB.Checked And CInt(TxtCount_SPR_RUB.Text) > 0) Then
            MsgBox("Не выбраны документы для передачи в Банк.", MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End If
        If tbPathXmlFile.Text.Trim.Length = 0 OrElse Not Directory.Exists(tbPathXmlFile.Text.Trim) Then
            MsgBox("Укажите существующий каталог для XML-файла.", MsgBoxStyle.Exclamation, Me.Text)
            tbPathXmlFile.Focus()
            Return False
        End If
        If tbPathProtocol.Text.Trim.Length = 0 OrElse Not Directory.Exists(tbPathProtocol.Text.Trim) Then
            MsgBox("Укажите существующий каталог для протокола передачи.", MsgBoxStyle.Exclamation, Me.Text)
            tbPathProtocol.Focus()
            Return False
        End If
        Return True
    End Function

End Class
End Namespace
