Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

Namespace VELVATIX
''' <summary>
''' The card of one контракта (Договор) or of one supplementary agreement to it (DOG_NPP 2, 3, ...):
''' its terms, and on the other tabs the PS drawn up under it and its payments and supporting documents.
''' The caller sets the Shared fields before ShowDialog (FrmDOGOVOR_Q_VID, FrmMain's edit of the contract
''' list, the PS cards' contract buttons):
'''   Priz_ADD_DOG  - a new контракта (kind strVID_DOG);
'''   Priz_ADD_NPP  - a new supplement to DOG_ID_Saved (or, with Priz_ADD_DOG, the contract as signed);
'''   neither       - the row DOG_ID_Saved / DOG_NPP_Saved is shown for correction.
''' An added row is handed back in gLastAddedID.DOG_ID / DOG_NPP (the PS cards load it) and in
''' DOG_ID_Saved / DOG_NPP_Saved (the contract list repositions on them).
''' </summary>
Public Class FrmDOGOVOR_Contract

    ''' <summary>
    ''' Read only in Load, where both flags False means correcting an existing row. btnSave_Click
    ''' also reads Priz_ADD_DOG, to send DOG_ID 0 for a new contract.
    ''' </summary>
    Public Shared Priz_ADD_DOG As Boolean = False
    Public Shared Priz_ADD_NPP As Boolean = False
    ''' <summary>
    ''' After an addition: True clears the fields for the next one, False closes the card (SET [VK] setting).
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False
    Public Shared RESIDENT_ID_Saved As Integer = 0
    ''' <summary>
    ''' Zero means no contract yet: Load_Grids then fills no tab grids and DeleteDOGOVOR_Contract
    ''' refuses. After a successful addition it holds the new DOG_ID.
    ''' </summary>
    Public Shared DOG_ID_Saved As Integer = 0
    Public Shared DOG_NPP_Saved As Integer = 0
    Public Shared strVID_DOG As String = ""

    ' The grids of the open card and their table styles (TSGrids, FrmTSGridsTuning, the ClsStyle* columns).
    Public Shared FGridPS As DataGrid
    ''' <summary>
    ''' Load points FGridPS and FGridOPLATA at this card's grids, and Load_Grids does the same for
    ''' FGridSPR_CONFIRM. Being Shared, they refer to whichever card loaded last.
    ''' </summary>
    Public Shared FGridOPLATA As DataGrid
    ''' <summary>
    ''' tsGridPS and its column count are filled by TSGrids.SetTSForGrids through LoadGrid's ByRef
    ''' arguments, and only while the style is Nothing. The style built for the first card is
    ''' therefore reused by every later one.
    ''' </summary>
    Public Shared tsGridPS As DataGridTableStyle
    Public Shared tsGridPSColumnsCount As Integer = 0
    Public Shared tsGridOPLATA As DataGridTableStyle
    Public Shared tsGridOPLATAColumnsCount As Integer = 0
    Public Shared GridPS_Priz_Color As Boolean = True
    Public Shared GridOPLATA_Priz_Color As Boolean = True
    Public Shared FGridSPR_CONFIRM As DataGrid
    Public Shared tsGridSPR_CONFIRM As DataGridTableStyle
    Public Shared tsGridSPR_CONFIRMColumnsCount As Integer = 0
    Public Shared GridSPR_CONFIRM_Priz_Color As Boolean = True
    ''' <summary>
    ''' The balance and turnover grids ClsStyleSALDO_ZADOL_OBOROT can colour (the contract's balance
    ''' and turnover reports show them; this card has none on its tabs).
    ''' </summary>
    Public Shared FGridSALDO As DataGrid
    Public Shared GridSALDO_Priz_Color As Boolean = True
    Public Shared FGridOBOROT As DataGrid
    Public Shared FGridOBOROT1Val As DataGrid
    Public Shared GridOBOROT_Priz_Color As Boolean = True
    Public Shared GridOBOROT1Val_Priz_Color As Boolean = True

    ''' <summary>
    ''' Row i of the first table is item i of cmbPARTNER. FillFields and AddParameters convert
    ''' between the combo index and PARTNER_ID by that position, so the combo must be filled only
    ''' from this DataSet and in the same order.
    ''' </summary>
    Private DS_InPartner As New DataSet
    ''' <summary>
    ''' Filled by Read_VID_USLUG_DS together with cmbVID_USLUG; the card itself reads only the
    ''' combo's Text.
    ''' </summary>
    Private DS_VID_USLUG As New DataSet
    ''' <summary>
    ''' Add or correct, as Load decided: a supplement also needs its number and date.
    ''' </summary>
    Private blnAdd As Boolean
    ''' <summary>
    ''' True when the row is a supplement: either an added supplement or a corrected row with
    ''' DOG_NPP above 1. It unlocks the supplement number and date, adds their checks in Check and
    ''' sends them to the procedures; otherwise they are sent as NULL.
    ''' </summary>
    Private blnNPP As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        HoldTabPagesTillLoad(Me)
    End Sub

    ''' <summary>
    ''' The lookup lists (currencies, service kinds, partners) are filled before FillFields, because
    ''' FillFields selects its values by searching those lists. Filled afterwards, the partner and
    ''' currency would show unselected.
    ''' </summary>
    Private Sub FrmDOGOVOR_Contract_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A user in the AUDIT role can open the card but not save it.
        If gUserRole = "AUDIT" Then btnSave.Enabled = False

        FGridPS = GridPS
        FGridOPLATA = GridOPLATA

        cmbKVALK.Items.Clear()
        VALWRead(cmbKVALK)
        cmbKVALK.SelectedIndex = -1
        cmbVID_USLUG.Items.Clear()
        Read_VID_USLUG_DS(cmbVID_USLUG, DS_VID_USLUG)
        Load_InPartner()

        ' Example: both flags True gives blnAdd True and blnNPP False, which adds the contract as
        ' signed. Priz_ADD_NPP alone gives both True, which adds a supplement.
        blnAdd = Priz_ADD_DOG Or Priz_ADD_NPP
        blnNPP = Priz_ADD_NPP And Not Priz_ADD_DOG

        If Priz_ADD_DOG Then
            Me.Text = "Добавление: Контракт"
            btnSave.Text = "Добавить"
            ' Zeroed so Load_Grids finds no contract and leaves the tabs empty; the insert sends
            ' DOG_ID 0 in any case.
            DOG_ID_Saved = 0
            DOG_NPP_Saved = 0
            tbVID_KONTR.Text = VidKontrText(strVID_DOG)
        ElseIf Priz_ADD_NPP Then
            Me.Text = "Добавление дополнительного соглашения: Контракт"
            btnSave.Text = "Добавить"
            ' The supplement starts from the terms as they stand now (the latest row of the contract).
            DOG_NPP_Saved = LastNPP()
            ' FillFields has already reported the problem (and closed the card if the row is
            ' gone), so the grids are not loaded.
            If Not FillFields() Then Exit Sub
            ' The loaded row's terms stay as a starting point; only the supplement's own number
            ' and date are cleared for entry.
            tbN_DOPSOGL.Text = ""
            tbD_DOPSOGL.Text = ""
        Else
            Me.Text = "Коррекция: Контракт"
            btnSave.Text = "Записать"
            If Not FillFields() Then Exit Sub
            ' Example: correcting DOG_NPP_Saved 3 sets blnNPP True, while correcting DOG_NPP_Saved
            ' 1 leaves it False.
            blnNPP = DOG_NPP_Saved > 1
        End If

        ' The number and date of the contract are those of the contract as signed; a supplement has its own.
        tbN_KONTR.ReadOnly = blnNPP
        tbD_KONTR.ReadOnly = blnNPP
        tbN_DOPSOGL.Enabled = blnNPP
        tbD_DOPSOGL.Enabled = blnNPP

        ' Runs for additions too. For a supplement, DOG_ID_Saved is the contract's ID, so that
        ' contract's PS, payments and documents appear.
        Load_Grids()
    End Sub

    ''' <summary>
    ''' Turns a kind code into display text. A throwaway combo is filled by Vid_KontrRead, and the
    ''' first item that begins with the trimmed code plus a dash is returned; the dash keeps code 1
    ''' from matching an item beginning "10-". If nothing matches or the list can't be read, the
    ''' trimmed code itself is shown.
    ''' </summary>
    Private Function VidKontrText(ByVal pVID As String) As String
        Dim cmb As New ComboBox
        If Vid_KontrRead(cmb, 0) = OK Then
            For Each it As Object In cmb.Items
                If it.ToString.StartsWith(pVID.Trim & "-") Then Return it.ToString
            Next
        End If
        Return pVID.Trim
    End Function

    ''' <summary>
    ''' On failure the error is reported and the partner combo stays empty. FillFields then selects
    ''' no partner, and a save sends PARTNER_ID as NULL.
    ''' </summary>
    Private Sub Load_InPartner()
        cmbPARTNER.Items.Clear()
        Try
            Dim DA As New SqlDataAdapter("EXECUTE U_IN_PART_SELECT", gConString)
            DS_InPartner.Clear()
            DA.Fill(DS_InPartner)
            For i As Integer = 0 To DS_InPartner.Tables(0).Rows.Count - 1
                cmbPARTNER.Items.Add(DS_InPartner.Tables(0).Rows(i).Item("NAMEP").ToString.Trim)
            Next
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_SELECT: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The highest DOG_NPP of the contract DOG_ID_Saved (1 when the list can't be read).
    ''' </summary>
    Private Function LastNPP() As Integer
        Dim DS As New DataSet
        ' Starting at 1 makes a contract with no rows, or with only its first row, give 1. Rows of
        ' another DOG_ID are skipped; rows with DOG_NPP 1, 2 and 4 give 4.
        Dim N As Integer = 1
        Try
            Dim DA As New SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_BY_ID @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                         ", @DOG_ID = " & DOG_ID_Saved.ToString, gConString)
            DA.Fill(DS)
            For Each r As DataRow In DS.Tables(0).Rows
                If CInt(r.Item("DOG_ID")) = DOG_ID_Saved AndAlso CInt(r.Item("DOG_NPP")) > N Then N = CInt(r.Item("DOG_NPP"))
            Next
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_BY_ID: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
        Return N
    End Function

    ''' <summary>
    ''' Dates are written as dd.MM.yyyy, the format DateOrNull parses back, so an unchanged date
    ''' survives a save. NULL becomes an empty box.
    ''' </summary>
    Private Shared Function DateText(ByVal pValue As Object) As String
        If IsDBNull(pValue) Then Return ""
        Return Format(CDate(pValue), "dd.MM.yyyy")
    End Function

    ''' <summary>
    ''' Loads row DOG_ID_Saved / DOG_NPP_Saved into the fields. Returns False on a read error or
    ''' when the row is gone, and in the second case also closes the card.
    ''' </summary>
    Private Function FillFields() As Boolean
        Dim DS As New DataSet
        Try
            Dim DA As New SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_BY_NPP @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                         ", @DOG_ID = " & DOG_ID_Saved.ToString & ", @DOG_NPP = " & DOG_NPP_Saved.ToString, gConString)
            DA.Fill(DS)
            If DS.Tables(0).Rows.Count <= 0 Then
                MsgError("Договор не найден. Обновите список Договоров.", Me.Text)
                Me.Close()
                Return False
            End If
            With DS.Tables(0).Rows(0)
                strVID_DOG = .Item("VID_KONTR").ToString.Trim
                tbVID_KONTR.Text = VidKontrText(strVID_DOG)
                tbN_KONTR.Text = Trim(.Item("N_KONTR").ToString)
                tbD_KONTR.Text = DateText(.Item("D_KONTR"))
                tbN_DOPSOGL.Text = Trim(.Item("N_DOPSOGL").ToString)
                tbD_DOPSOGL.Text = DateText(.Item("D_DOPSOGL"))
                cmbPARTNER.SelectedIndex = -1
                ' The partner is matched by PARTNER_ID compared as text. With no match, or with no
                ' partner list after a failed load, the combo stays unselected.
                If DS_InPartner.Tables.Count > 0 Then
                    For i As Integer = 0 To DS_InPartner.Tables(0).Rows.Count - 1
                        If DS_InPartner.Tables(0).Rows(i).Item("PARTNER_ID").ToString = .Item("PARTNER_ID").ToString Then cmbPARTNER.SelectedIndex = i
                    Next
                End If
                ' FindStringExact returns -1 for a code not in the list, which leaves the currency
                ' unselected.
                cmbKVALK.SelectedIndex = cmbKVALK.FindStringExact(Trim(.Item("KVALK").ToString))
                tbSUMK.Text = Trim(.Item("SUMK").ToString)
                tbD_BEGIN.Text = DateText(.Item("D_BEGIN"))
                tbD_END.Text = DateText(.Item("D_END"))
                tbR3_G7.Text = Trim(.Item("R3_G7").ToString)
                ' Any non-NULL value ticks the box; AddParameters writes "X" for a ticked box and
                ' NULL otherwise.
                chkF1_R3_G8.Checked = Not IsDBNull(.Item("F1_R3_G8"))
                chkF1_R3_G9.Checked = Not IsDBNull(.Item("F1_R3_G9"))
                chkF1_R3_G10.Checked = Not IsDBNull(.Item("F1_R3_G10"))
                cmbVID_USLUG.Text = Trim(.Item("VID_USLUG").ToString)
                tbKONTR_SROK.Text = Trim(.Item("KONTR_SROK").ToString)
                tbPRIM.Text = Trim(.Item("PRIM").ToString)
            End With
            ' Called directly because setting SelectedIndex raises no change event when the index
            ' stays the same, e.g. -1 to -1, and the name box would keep stale text.
            ShowValwName()
            Return True
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_BY_NPP: " & vbCrLf & ex.Message.ToString, Me.Text)
            Return False
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Used after an added contract when Priz_Clear_Fields is set. tbVID_KONTR is left alone, so
    ''' the next addition keeps the same kind.
    ''' </summary>
    Private Sub ClearFields()
        tbN_KONTR.Text = ""
        tbD_KONTR.Text = ""
        tbN_DOPSOGL.Text = ""
        tbD_DOPSOGL.Text = ""
        cmbPARTNER.SelectedIndex = -1
        cmbKVALK.SelectedIndex = -1
        tbNameValw.Text = ""
        tbSUMK.Text = ""
        tbD_BEGIN.Text = ""
        tbD_END.Text = ""
        tbR3_G7.Text = ""
        chkF1_R3_G8.Checked = False
        chkF1_R3_G9.Checked = False
        chkF1_R3_G10.Checked = False
        cmbVID_USLUG.Text = ""
        tbKONTR_SROK.Text = ""
        tbPRIM.Text = ""
    End Sub

#Region " Гриды: Паспорта сделок, Платежи, Подтверждающие документы "

    ''' <summary>
    ''' Fills one tab's grid from a list procedure with the TSGrids style of that grid. The payments
    ''' and documents of the participant are narrowed to this contract: by DOG_ID where the list has
    ''' it, else by the PS drawn up under the contract.
    ''' </summary>
    Private Sub LoadGrid(ByVal pSQL As String, ByVal pTable As String, ByVal pGrid As DataGrid, ByVal pCount As Label, _
                         ByVal pFrm As String, ByRef pTS As DataGridTableStyle, ByRef pTSCount As Integer, _
                         ByRef pGridFrm() As TSGrids.GridFrm, ByVal pFlag_User As Boolean, ByVal pPS_IDs As String)
        Dim DS As New DataSet
        Try
            Dim DA As New SqlDataAdapter(pSQL, gConString)
            DA.SelectCommand.CommandTimeout = gDefaultCommandTimeout
            DA.Fill(DS, pTable)
            Dim DV As DataView = DS.Tables(0).DefaultView
            ' pPS_IDs Nothing means no narrowing (the PS grid). Otherwise a DOG_ID column takes
            ' priority, then the PS list: "7, 9" gives PS_ID IN (7, 9). An empty list gives 1 = 0
            ' and so an empty view, since IN () is not a valid filter.
            If pPS_IDs IsNot Nothing Then
                If DS.Tables(0).Columns.Contains("DOG_ID") Then
                    DV.RowFilter = "DOG_ID = " & DOG_ID_Saved.ToString
                ElseIf pPS_IDs.Length > 0 Then
                    DV.RowFilter = "PS_ID IN (" & pPS_IDs & ")"
                Else
                    DV.RowFilter = "1 = 0"
                End If
            End If
            ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
            pGrid.TableStyles.Remove(pTS)
            pGrid.DataSource = DV
            ' The style is built only on the first load. pTS and pTSCount are ByRef, so the Shared
            ' fields keep it for reloads and later cards.
            If pTS Is Nothing Then TSGrids.SetTSForGrids(pFrm, pTable, pTS, pTSCount, pGridFrm, pFlag_User)
            pGrid.TableStyles.Clear()
            pGrid.TableStyles.Add(pTS)
            ' Example: 5 rows with the first current shows "1 / 5"; an empty view shows "0 / 0".
            pCount.Text = IIf(DV.Count = 0, "0 / 0", CStr(pGrid.CurrentRowIndex + 1) & " / " & DV.Count.ToString)
        Catch ex As Exception
            MsgError("Ошибка чтения информации из таблицы " & pTable & "." & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The PS grid must load first, because its rows give the PS_ID list that narrows payments and
    ''' documents when their lists have no DOG_ID column.
    ''' </summary>
    Private Sub Load_Grids()
        If DOG_ID_Saved = 0 Then Exit Sub

        ' Грид PS - паспорта сделок по Договору (всем его дополнительным соглашениям)
        LoadGrid("EXECUTE U_DOGOVOR_SELECT_LIST_PS @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                 ", @DOG_ID = " & DOG_ID_Saved.ToString & ", @DOG_NPP = 0", "U_PS", GridPS, LbCountPS, "FrmDOGOVOR_Contract_PS", _
                 tsGridPS, tsGridPSColumnsCount, gGridFrmDOGOVOR_Contract_PS, gGridFrmDOGOVOR_Contract_PS_Flag_User, Nothing)
        ' Holds the comma-separated PS_IDs of the shown PS rows, e.g. "7, 9". It stays empty when
        ' the contract has no PS or the PS load failed, which leaves the other two grids empty
        ' unless they filter by DOG_ID.
        Dim strPS_IDs As String = ""
        ' TryCast yields Nothing instead of throwing when the PS grid holds no DataView, e.g.
        ' after a failed load.
        Dim DV As DataView = TryCast(GridPS.DataSource, DataView)
        If DV IsNot Nothing Then
            For Each r As DataRowView In DV
                strPS_IDs &= IIf(strPS_IDs.Length = 0, "", ", ") & r.Item("PS_ID").ToString
            Next
        End If

        ' Грид OPLATA - платежи по Договору
        LoadGrid("EXECUTE U_OPLATA_SELECT @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString, "U_OPLATA", GridOPLATA, LbCountOPLATA, _
                 "FrmDOGOVOR_Contract_OPLATA", tsGridOPLATA, tsGridOPLATAColumnsCount, gGridFrmDOGOVOR_OPLATA, gGridFrmDOGOVOR_OPLATA_Flag_User, strPS_IDs)

        ' Грид SPR_CONFIRM - подтверждающие документы по Договору
        FGridSPR_CONFIRM = GridSPR_CONFIRM
        LoadGrid("EXECUTE U_SPR_CONFIRM_SELECT_BY_ID @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", @PS_ID = 0, @SPR_ID = -1", _
                 "U_SPR_CONFIRM", GridSPR_CONFIRM, LbCountSPR_CONFIRM, "FrmDOGOVOR_Contract_SPR_CONFIRM", tsGridSPR_CONFIRM, _
                 tsGridSPR_CONFIRMColumnsCount, gGridFrmDOGOVOR_SPR_CONFIRM, gGridFrmDOGOVOR_SPR_CONFIRM_Flag_User, strPS_IDs)
    End Sub

    ''' <summary>
    ''' Each repaint re-selects the current row so it stays highlighted. An empty grid has
    ''' CurrentRowIndex -1 and is skipped.
    ''' </summary>
    Private Sub Grid_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridPS.Paint, GridOPLATA.Paint, GridSPR_CONFIRM.Paint
        Dim G As DataGrid = CType(sender, DataGrid)
        If G.CurrentRowIndex >= 0 Then G.Select(G.CurrentRowIndex)
    End Sub

#End Region

#Region " Проверка и запись "

    ''' <summary>
    ''' Empty text gives NULL. Otherwise the "." in FormatSumForSQL's result is replaced with the
    ''' culture's decimal separator, because CDec parses by the current culture; under a comma
    ''' culture "1234.50" becomes "1234,50".
    ''' </summary>
    Private Function SumOrNull(ByVal pText As String) As Object
        If pText.Trim.Length = 0 Then Return DBNull.Value
        Return CDec(FormatSumForSQL(pText.Trim).Replace(".", System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator))
    End Function

    ''' <summary>
    ''' Empty text gives NULL; any other text must be exactly dd.MM.yyyy, or ParseExact throws and
    ''' btnSave_Click's Catch reports it.
    ''' </summary>
    Private Function DateOrNull(ByVal pText As String) As Object
        If pText.Trim.Length = 0 Then Return DBNull.Value
        Return Date.ParseExact(pText.Trim, "dd.MM.yyyy", Nothing)
    End Function

    ''' <summary>
    ''' On failure it beeps, shows pMsg, switches to the TabDOG tab and focuses pCtrl, so the user
    ''' lands on the field in question. It returns pOK so Check can stop at the first failure.
    ''' </summary>
    Private Function CheckField(ByVal pOK As Boolean, ByVal pMsg As String, ByVal pCtrl As Control) As Boolean
        If Not pOK Then
            Beep()
            MsgBox(pMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            TabDOGOVOR.SelectedTab = TabDOG
            pCtrl.Focus()
        End If
        Return pOK
    End Function

    Private Function Check() As Boolean
        ' Today's date in FormatDateForEqual form; all date comparisons in Check are made between
        ' such strings.
        Dim strNow As String = FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy"))
        If Not CheckField(tbN_KONTR.Text.Trim.Length > 0, "Отсутствует номер контракта.", tbN_KONTR) Then Return False
        If Not CheckField(CheckDate(tbD_KONTR.Text.Trim), "Некорректное значение даты контракта.", tbD_KONTR) Then Return False
        If Not CheckField(FormatDateForEqual(tbD_KONTR.Text.Trim) <= strNow, "Дата контракта должна быть не больше текущей даты.", tbD_KONTR) Then Return False
        ' Supplement fields are checked only for a supplement. Its date may equal the contract
        ' date but may not precede it.
        If blnNPP Then
            If Not CheckField(tbN_DOPSOGL.Text.Trim.Length > 0, "Отсутствует номер дополнительного соглашения.", tbN_DOPSOGL) Then Return False
            If Not CheckField(CheckDate(tbD_DOPSOGL.Text.Trim), "Некорректное значение даты дополнительного соглашения.", tbD_DOPSOGL) Then Return False
            If Not CheckField(FormatDateForEqual(tbD_DOPSOGL.Text.Trim) >= FormatDateForEqual(tbD_KONTR.Text.Trim), _
                              "Дата дополнительного соглашения должна быть не меньше даты контракта.", tbD_DOPSOGL) Then Return False
        End If
        If Not CheckField(cmbKVALK.Text.Trim.Length > 0, "Отсутствует код валюты.", cmbKVALK) Then Return False
        ' An empty name box means ShowValwName didn't find the code in the currency directory.
        If Not CheckField(tbNameValw.Text.Trim.Length > 0, "Код валюты отсутствует в справочнике.", cmbKVALK) Then Return False
        If Not CheckField(tbSUMK.Text.Trim.Length > 0, "Отсутствует сумма контракта. При невозможности определения суммы проставляется 0.", tbSUMK) Then Return False
        ' Start and end dates are optional: an empty box passes, and any text must be a valid
        ' date.
        If Not CheckField(tbD_BEGIN.Text.Trim.Length = 0 OrElse CheckDate(tbD_BEGIN.Text.Trim), "Некорректное значение даты начала исполнения обязательств.", tbD_BEGIN) Then Return False
        If Not CheckField(tbD_END.Text.Trim.Length = 0 OrElse CheckDate(tbD_END.Text.Trim), "Некорректное значение даты завершения исполнения обязательств.", tbD_END) Then Return False
        ' An end date is compared only when given; it may fall on the contract date itself.
        If tbD_END.Text.Trim.Length > 0 Then
            If Not CheckField(FormatDateForEqual(tbD_END.Text.Trim) >= FormatDateForEqual(tbD_KONTR.Text.Trim), _
                              "Дата завершения исполнения обязательств должна быть не меньше даты контракта.", tbD_END) Then Return False
        End If
        Return True
    End Function

    Private Sub AddParameters(ByVal pCmd As SqlCommand)
        With pCmd.Parameters
            .AddWithValue("@N_KONTR", tbN_KONTR.Text.Trim)
            .AddWithValue("@D_KONTR", DateOrNull(tbD_KONTR.Text))
            .AddWithValue("@N_DOPSOGL", IIf(blnNPP, tbN_DOPSOGL.Text.Trim, DBNull.Value))
            .AddWithValue("@D_DOPSOGL", IIf(blnNPP, DateOrNull(tbD_DOPSOGL.Text), DBNull.Value))
            ' The partner ID comes from the DS_InPartner row at the combo's index; no selection
            ' sends NULL.
            If cmbPARTNER.SelectedIndex >= 0 Then
                .AddWithValue("@PARTNER_ID", DS_InPartner.Tables(0).Rows(cmbPARTNER.SelectedIndex).Item("PARTNER_ID"))
            Else
                .AddWithValue("@PARTNER_ID", DBNull.Value)
            End If
            .AddWithValue("@KVALK", cmbKVALK.Text.Trim)
            .AddWithValue("@SUMK", SumOrNull(tbSUMK.Text))
            .AddWithValue("@D_BEGIN", DateOrNull(tbD_BEGIN.Text))
            .AddWithValue("@D_END", DateOrNull(tbD_END.Text))
            .AddWithValue("@R3_G7", SumOrNull(tbR3_G7.Text))
            .AddWithValue("@F1_R3_G8", IIf(chkF1_R3_G8.Checked, "X", DBNull.Value))
            .AddWithValue("@F1_R3_G9", IIf(chkF1_R3_G9.Checked, "X", DBNull.Value))
            .AddWithValue("@F1_R3_G10", IIf(chkF1_R3_G10.Checked, "X", DBNull.Value))
            ' The F2_ columns, PR_NOT_REQ_PS and PRIM_PREDMET are always sent as NULL from this
            ' card.
            .AddWithValue("@F2_R3_G8", DBNull.Value)
            .AddWithValue("@F2_R3_G9", DBNull.Value)
            .AddWithValue("@F2_R3_G10", DBNull.Value)
            .AddWithValue("@VID_USLUG", IIf(cmbVID_USLUG.Text.Trim.Length = 0, DBNull.Value, cmbVID_USLUG.Text.Trim))
            ' Val reads the leading number in the text, so "12" is sent as 12 and text without
            ' leading digits as 0.
            .AddWithValue("@KONTR_SROK", IIf(tbKONTR_SROK.Text.Trim.Length = 0, DBNull.Value, Val(tbKONTR_SROK.Text.Trim)))
            .AddWithValue("@PR_NOT_REQ_PS", DBNull.Value)
            .AddWithValue("@PRIM", IIf(tbPRIM.Text.Trim.Length = 0, DBNull.Value, tbPRIM.Text.Trim))
            .AddWithValue("@PRIM_PREDMET", DBNull.Value)
            .AddWithValue("@USER_ID", gAppUserName)
        End With
    End Sub

    Private Const PARAMS As String = ", @N_KONTR = @N_KONTR, @D_KONTR = @D_KONTR, @N_DOPSOGL = @N_DOPSOGL, @D_DOPSOGL = @D_DOPSOGL" & _
        ", @PARTNER_ID = @PARTNER_ID, @KVALK = @KVALK, @SUMK = @SUMK, @D_BEGIN = @D_BEGIN, @D_END = @D_END, @R3_G7 = @R3_G7" & _
        ", @F1_R3_G8 = @F1_R3_G8, @F1_R3_G9 = @F1_R3_G9, @F1_R3_G10 = @F1_R3_G10, @F2_R3_G8 = @F2_R3_G8, @F2_R3_G9 = @F2_R3_G9" & _
        ", @F2_R3_G10 = @F2_R3_G10, @VID_USLUG = @VID_USLUG, @KONTR_SROK = @KONTR_SROK, @PR_NOT_REQ_PS = @PR_NOT_REQ_PS" & _
        ", @PRIM = @PRIM, @PRIM_PREDMET = @PRIM_PREDMET, @USER_ID = @USER_ID, @RC = 0"

    ''' <summary>
    ''' Validates, inserts or updates, then reads RC (and, for an addition, DOG_ID and DOG_NPP) from
    ''' the first returned row. Only RC 0 goes on to refresh the contract list and close or clear
    ''' the card; any other code or an exception is reported and leaves the card open with its
    ''' entries.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim DS As New DataSet
        Dim RC As Integer
        If Not Check() Then Exit Sub
        Try
            Dim Cmd As SqlCommand
            If blnAdd Then
                ' A new contract sends DOG_ID 0, and a supplement sends its contract's
                ' DOG_ID_Saved; the procedure returns the DOG_ID and DOG_NPP it assigned.
                Cmd = New SqlCommand("EXECUTE U_DOGOVOR_INSERT @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                     ", @DOG_ID = " & IIf(Priz_ADD_DOG, 0, DOG_ID_Saved).ToString & ", @VID_KONTR = @VID_KONTR" & PARAMS, gConString)
                Cmd.Parameters.AddWithValue("@VID_KONTR", strVID_DOG.Trim)
            Else
                Cmd = New SqlCommand("EXECUTE U_DOGOVOR_UPDATE @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                     ", @DOG_ID = " & DOG_ID_Saved.ToString & ", @DOG_NPP = " & DOG_NPP_Saved.ToString & PARAMS, gConString)
            End If
            AddParameters(Cmd)
            Dim DA As New SqlDataAdapter(Cmd)
            DA.Fill(DS)
            RC = CInt(DS.Tables(0).Rows(0).Item("RC"))
            Select Case RC
                Case 0
                    If blnAdd Then
                        ' With Priz_Clear_Fields set, the card stays open after this. A following
                        ' supplement is added again to this DOG_ID_Saved, while Priz_ADD_DOG still
                        ' sends 0 and so adds another contract.
                        DOG_ID_Saved = CInt(DS.Tables(0).Rows(0).Item("DOG_ID"))
                        DOG_NPP_Saved = CInt(DS.Tables(0).Rows(0).Item("DOG_NPP"))
                        gLastAddedID.DOG_ID = DOG_ID_Saved
                        gLastAddedID.DOG_NPP = DOG_NPP_Saved
                        MsgBox("Информация добавлена.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                    Else
                        MsgBox("Информация изменена.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                    End If
                Case 10
                    MsgError("Ошибка при записи информации о Договоре.", Me.Text) : Exit Sub
                Case 15
                    MsgError("Договор не найден. Обновите список Договоров.", Me.Text) : Exit Sub
                Case 30
                    MsgError("Дублирование информации: такой Договор (дополнительное соглашение) уже есть.", Me.Text) : Exit Sub
                Case 40
                    MsgError("Код валюты отсутствует в справочнике.", Me.Text) : Exit Sub
                Case Else
                    MsgError("Необработанный код возврата процедуры: " & RC.ToString, "Сообщение для программиста") : Exit Sub
            End Select
        Catch ex As Exception
            MsgError("Ошибка при записи информации о Договоре." & vbCrLf & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try

        ' The contract list (when open) shows the new or changed row, its combo the contract.
        FrmDOGOVOR.Load_Grid(DOG_ID_Saved, DOG_NPP_Saved, True)

        If blnAdd And Priz_Clear_Fields Then
            ' Ready for the next one of the same kind.
            If blnNPP Then
                ' A supplement keeps all its terms and clears only its own number and date.
                tbN_DOPSOGL.Text = ""
                tbD_DOPSOGL.Text = ""
                tbN_DOPSOGL.Focus()
            Else
                ClearFields()
                tbN_KONTR.Focus()
            End If
            Exit Sub
        End If
        ' DialogResult OK tells the ShowDialog caller that a row was saved; closing through
        ' BtnExit gives Cancel instead.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the contract row the list stands on (FrmMain's delete for FrmDOGOVOR sets RESIDENT_ID_Saved,
    ''' DOG_ID_Saved and DOG_NPP_Saved first). Deleting the contract as signed (DOG_NPP 1) deletes its
    ''' supplements with it. Credit agreements are deleted the same way.
    ''' </summary>
    Public Shared Sub DeleteDOGOVOR_Contract()
        Dim DS As New DataSet
        ' A zero in either key means no row is chosen.
        If DOG_ID_Saved = 0 Or DOG_NPP_Saved = 0 Then
            MsgBox("Договор не выбран", MsgBoxStyle.Information, "Удаление Договора")
            Exit Sub
        End If
        ' The question depends on DOG_NPP: 1 warns that the supplements go too. DefaultButton2
        ' makes No the default answer.
        If MsgBox(IIf(DOG_NPP_Saved = 1, "Удалить Договор вместе с дополнительными соглашениями?", "Удалить дополнительное соглашение к Договору?"), _
                  MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Удаление Договора") <> MsgBoxResult.Yes Then Exit Sub
        Try
            Dim DA As New SqlDataAdapter("EXECUTE U_DOGOVOR_DELETE @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                         ", @DOG_ID = " & DOG_ID_Saved.ToString & ", @DOG_NPP = " & DOG_NPP_Saved.ToString & _
                                         ", @USER_ID = @USER_ID, @RC = 0", gConString)
            DA.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)
            DA.Fill(DS)
            ' RC 0 reloads the contract list's combo through Load_Cmb(0). Codes 50 and 60 refuse
            ' because a PS or payments exist for the contract.
            Select Case CInt(DS.Tables(0).Rows(0).Item("RC"))
                Case 0
                    FrmDOGOVOR.Load_Cmb(0)
                Case 15
                    MsgError("Договор не найден. Обновите списочную форму.", "Удаление Договора")
                Case 50
                    MsgError("Невозможно удалить Договор - по нему оформлен Паспорт сделки.", "Удаление Договора")
                Case 60
                    MsgError("Невозможно удалить Договор - по нему есть платежи.", "Удаление Договора")
                Case Else
                    MsgError("Необработанный код возврата процедуры U_DOGOVOR_DELETE: " & DS.Tables(0).Rows(0).Item("RC").ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_DELETE: " & vbCrLf & ex.Message.ToString, "Удаление Договора")
        Finally
            gConString.Close()
        End Try
    End Sub

#End Region

#Region " Ввод полей "

    ''' <summary>
    ''' An unknown code clears the name box, which Check then rejects.
    ''' </summary>
    Private Sub ShowValwName()
        Dim ValwName As String = ""
        If VALW_GetName(Trim(cmbKVALK.Text), ValwName) = OK Then tbNameValw.Text = ValwName Else tbNameValw.Text = ""
    End Sub

    ''' <summary>
    ''' Validated covers a code typed in, which changes no index: its name appears once focus leaves
    ''' the box.
    ''' </summary>
    Private Sub cmbKVALK_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.SelectedIndexChanged, cmbKVALK.Validated
        ShowValwName()
    End Sub

    ''' <summary>
    ''' FiltrInputDate runs on each change in any of the four date boxes, and FormatInputDate when
    ''' one of them loses focus. The sum boxes and KONTR_SROK are handled by the matching Sum and
    ''' Number helpers below.
    ''' </summary>
    Private Sub Date_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.TextChanged, tbD_DOPSOGL.TextChanged, tbD_BEGIN.TextChanged, tbD_END.TextChanged
        FiltrInputDate(CType(sender, TextBox))
    End Sub

    Private Sub Date_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.LostFocus, tbD_DOPSOGL.LostFocus, tbD_BEGIN.LostFocus, tbD_END.LostFocus
        FormatInputDate(CType(sender, TextBox))
    End Sub

    Private Sub Sum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged, tbR3_G7.TextChanged
        FiltrInputSum(CType(sender, TextBox))
    End Sub

    Private Sub Sum_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus, tbR3_G7.LostFocus
        FormatInputSum(CType(sender, TextBox))
    End Sub

    Private Sub tbKONTR_SROK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKONTR_SROK.TextChanged
        FiltrInputNumber(tbKONTR_SROK)
    End Sub

#End Region

End Class
End Namespace
