' Handles the bank, account, signatory and operation-code parts of the certificate form. It
' provides Enter-key navigation, reloads dependent combos when a bank is chosen, and fills detail
' boxes from the dataset row that matches a chosen combo item. Choosing a bank reloads accounts,
' then the PS combo, then the bank signatories; each reload clears its controls and dataset first.
' Every lookup handler uses a combo's SelectedIndex directly as a row number in DS_UpolnomBID,
' DS_UpolnomRID, DS_SCHET or DS_KODOP, so items must be added in dataset row order.
' Stored-procedure calls go through gConString, which the Finally blocks close; the number helpers
' return -1 when their call fails.
Option Explicit On 
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic

Imports System.Text
Imports System.Security.Cryptography


Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter goes to the bank combo while it is enabled. Otherwise it goes to the ready-to-bank
    ''' checkbox when no date is typed, since SetFlagReadyToBank enables that checkbox only in that
    ''' case, and to tbNPP when a date is present.
    ''' </summary>
    Private Sub tbD_PRED_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            If cmbBanks.Enabled Then
                cmbBanks.Focus()
            ElseIf (Me.tbD_PRED_BANK.Text.Trim.Length = 0) Then
                ChbFlagReadyToBank.Focus()
            Else
                tbNPP.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The date box is formatted first, so the checkbox state is then decided from the formatted
    ''' text.
    ''' </summary>
    Private Sub tbD_PRED_BANK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_BANK.LostFocus
        Call Common.FormatInputDate(tbD_PRED_BANK)
        Call SetFlagReadyToBank()
    End Sub
    ''' <summary>
    ''' Keeps the ready-to-bank flag and a transfer date exclusive: any non-blank date unchecks and
    ''' locks the checkbox. A blank date only re-enables it and leaves it unchecked.
    ''' </summary>
    Private Sub SetFlagReadyToBank()
        If (Me.tbD_PRED_BANK.Text.Trim.Length > 0) Then
            ChbFlagReadyToBank.Checked = False
            ChbFlagReadyToBank.Enabled = False
        Else
            ChbFlagReadyToBank.Enabled = True
        End If
    End Sub

    Private Sub tbD_ZA_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_ZA.GotFocus
        ' Setting the selection length to zero on focus leaves the existing text unselected, so
        ' the first keystroke does not replace it.
        tbD_ZA.SelectionLength = 0
    End Sub
    ''' <summary>
    ''' All three reloads take BANK_ID from the DS_Banks row at the same index as the combo
    ''' selection, so cmbBanks items must mirror DS_Banks rows.
    ''' </summary>
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        Call FillSchets_For_Bank()
        Call FillPS_For_Bank()
        Call FillTabPodpisi_FromBank()

    End Sub

    ''' <summary>
    ''' The position box, list and text are cleared before the query. An empty result, a failed
    ''' query or no selected bank therefore leaves no signatory from the previous bank.
    ''' </summary>
    Private Sub FillTabPodpisi_FromBank()
        Me.tbDOLUpolnomB.Text = ""
        Me.cmbFIOUpolnomB.Items.Clear()
        Me.cmbFIOUpolnomB.Text = ""

        Dim I As Integer
        If (Me.cmbBanks.SelectedIndex >= 0) Then
            Try
                Dim DA As SqlDataAdapter
                DA = New SqlDataAdapter("EXECUTE U_UPOLNOMB_SELECT" & _
                " @BANK_ID  = @BANK_ID", gConString)
                ' The BANK_ID value passes through Trim, which turns it into a string before it is
                ' sent as the parameter.
                DA.SelectCommand.Parameters.AddWithValue("@BANK_ID", Trim(DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("BANK_ID")))
                ' Fill adds rows to an existing table. Without this Clear, the new bank's rows
                ' would be added after the old ones and combo indexes would no longer match the
                ' rows.
                Me.DS_UpolnomBID.Clear()
                DA.Fill(Me.DS_UpolnomBID, "U_UPOLNOMB")

                If Me.DS_UpolnomBID.Tables(0).Rows.Count > 0 Then
                    For I = 0 To Me.DS_UpolnomBID.Tables(0).Rows.Count - 1
                        ' Names are added in row order, and cmbFIOUpolnomB_SelectedIndexChanged
                        ' relies on that order to read DOL for the selected index.
                        cmbFIOUpolnomB.Items.Add(Me.DS_UpolnomBID.Tables(0).Rows(I).Item("FIO"))
                    Next I
                End If
            Catch err As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMB_SELECT: " & Chr(13) + Chr(10) & err.Message.ToString, Me.Text)
                ' Leaving from the Catch still runs the Finally block, so the connection is closed
                ' on the error path too.
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Same pattern for the resident's own signatories, keyed by RESIDENT_ID_Saved. Both R1 and R2
    ''' combos get the identical list in the same order, so an index from either combo maps to the
    ''' same DS_UpolnomRID row.
    ''' </summary>
    Private Sub FillTabPodpisi()
        Dim I As Integer
        Me.tbDOLUpolnomR1.Text = ""
        Me.cmbFIOUpolnomR1.Items.Clear()
        Me.cmbFIOUpolnomR1.Text = ""

        Me.tbDOLUpolnomR2.Text = ""
        Me.cmbFIOUpolnomR2.Items.Clear()
        Me.cmbFIOUpolnomR2.Text = ""

        Try
            Dim DA As SqlDataAdapter
            DA = New SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT" & _
               " @RESIDENT_ID = @RESIDENT_ID", gConString)
            DA.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            DS_UpolnomRID.Clear()
            DA.Fill(DS_UpolnomRID, "U_UPOLNOMR")
            If DS_UpolnomRID.Tables(0).Rows.Count > 0 Then
                For I = 0 To Me.DS_UpolnomRID.Tables(0).Rows.Count - 1
                    Me.cmbFIOUpolnomR1.Items.Add(Me.DS_UpolnomRID.Tables(0).Rows(I).Item("FIO"))
                    Me.cmbFIOUpolnomR2.Items.Add(Me.DS_UpolnomRID.Tables(0).Rows(I).Item("FIO"))
                Next I
            End If
        Catch err As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT: " & Chr(13) + Chr(10) & err.Message.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The account code, list and dataset are cleared every time. Accounts are requested only when
    ''' the bank combo shows text, and a return code of 0 from VK.Read_Schet leaves no account
    ''' preselected.
    ''' </summary>
    Private Sub FillSchets_For_Bank()
        Dim rc As Integer
        Me.tbKodValwSchet.Text = ""
        Me.cmbNumSchet.Items.Clear()
        Me.DS_SCHET.Clear()
        If cmbBanks.Text.Trim.Length > 0 Then
            rc = VK.Read_Schet(Me.cmbNumSchet, Me.DS_SCHET, DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("BANK_ID"))
            If rc = 0 Then
                Me.cmbNumSchet.SelectedIndex = -1
            End If
        End If
    End Sub
    ''' <summary>
    ''' PS_Validation runs after every reload, including when no bank is chosen, so it always sees
    ''' the freshly cleared or refilled combo.
    ''' </summary>
    Private Sub FillPS_For_Bank()
        Dim rc As Integer
        Me.cmbPS.Items.Clear()
        Me.cmbPS.Text = ""
        Me.DS_PS.Clear()
        If cmbBanks.Text.Trim.Length > 0 Then
            rc = VK.Read_PS_For_Bank(Me.cmbPS, Me.DS_PS, DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("BANK_ID"), 0)
            If rc Then
                Me.cmbPS.SelectedIndex = -1
            End If
        End If
        Call PS_Validation()
    End Sub

    ''' <summary>
    ''' The position box is blanked first, so a deselection (index -1) leaves it empty. A DBNull DOL
    ''' also gives empty text rather than raising a conversion error.
    ''' </summary>
    Private Sub cmbFIOUpolnomB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomB.SelectedIndexChanged
        Dim I As Integer
        Me.tbDOLUpolnomB.Text = ""
        I = Me.cmbFIOUpolnomB.SelectedIndex
        If I >= 0 Then
            If System.Convert.IsDBNull(Me.DS_UpolnomBID.Tables(0).Rows(I).Item("DOL")) Then
                Me.tbDOLUpolnomB.Text = ""
            Else
                Me.tbDOLUpolnomB.Text = Trim(Me.DS_UpolnomBID.Tables(0).Rows(I).Item("DOL"))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads DOL from the shared DS_UpolnomRID rows, which line up with this combo because
    ''' FillTabPodpisi adds the same names to both R combos.
    ''' </summary>
    Private Sub cmbFIOUpolnomR1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR1.SelectedIndexChanged
        Dim I As Integer
        Me.tbDOLUpolnomR1.Text = ""
        I = Me.cmbFIOUpolnomR1.SelectedIndex
        If I >= 0 Then
            If System.Convert.IsDBNull(Me.DS_UpolnomRID.Tables(0).Rows(I).Item("DOL")) Then
                Me.tbDOLUpolnomR1.Text = ""
            Else
                Me.tbDOLUpolnomR1.Text = Trim(Me.DS_UpolnomRID.Tables(0).Rows(I).Item("DOL"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same lookup as R1, against the same DS_UpolnomRID rows.
    ''' </summary>
    Private Sub cmbFIOUpolnomR2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR2.SelectedIndexChanged
        Dim I As Integer
        Me.tbDOLUpolnomR2.Text = ""
        I = Me.cmbFIOUpolnomR2.SelectedIndex
        If I >= 0 Then
            If System.Convert.IsDBNull(Me.DS_UpolnomRID.Tables(0).Rows(I).Item("DOL")) Then
                Me.tbDOLUpolnomR2.Text = ""
            Else
                Me.tbDOLUpolnomR2.Text = Trim(Me.DS_UpolnomRID.Tables(0).Rows(I).Item("DOL"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blank account text clears the currency code. A listed account fills KODV and, when NAME_TYPE
    ''' is not DBNull, the account type. Typed text that matches no item (index -1) leaves the
    ''' previous currency code in place.
    ''' </summary>
    Private Sub cmbNumSchet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNumSchet.SelectedIndexChanged
        Me.tbTypeSchet.Text = ""
        If (Me.cmbNumSchet.Text.Trim.Length = 0) Then
            Me.tbKodValwSchet.Text = ""
        ElseIf (Me.cmbNumSchet.SelectedIndex >= 0) Then
            Me.tbKodValwSchet.Text = Me.DS_SCHET.Tables(0).Rows(Me.cmbNumSchet.SelectedIndex).Item("KODV")
            If Not System.Convert.IsDBNull(Me.DS_SCHET.Tables(0).Rows(Me.cmbNumSchet.SelectedIndex).Item("NAME_TYPE")) Then
                Me.tbTypeSchet.Text = Me.DS_SCHET.Tables(0).Rows(Me.cmbNumSchet.SelectedIndex).Item("NAME_TYPE")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads SPR_ID from the first row returned for the resident. A failed call, an empty result or
    ''' a non-numeric value lands in the Catch, so callers must treat -1 as failure.
    ''' </summary>
    Private Function NextFreeNSPR() As Integer
        Dim DA As SqlDataAdapter
        Dim DS_Tmp As New DataSet()
        NextFreeNSPR = -1
        Try
            DA = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_DEF_SPR_ID " & _
                " @RESIDENT_ID = @RESIDENT_ID", gConString)
            DA.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            DA.Fill(DS_Tmp)
            NextFreeNSPR = Convert.ToInt32(DS_Tmp.Tables(0).Rows(0).Item("SPR_ID"))
        Catch err As Exception
            NextFreeNSPR = -1
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_DEF_SPR_ID: " & Chr(13) + Chr(10) & err.Message.ToString, "Сообщение об ошибке")
            Exit Function
        Finally
            gConString.Close()
        End Try
    End Function
    ''' <summary>
    ''' Reads NPP from the first row for the given resident and SPR_ID. It returns -1 on any
    ''' exception, as NextFreeNSPR does.
    ''' </summary>
    Private Function NextFreeNPP(ByVal SPR_ID As Integer) As Integer
        Dim DA As SqlDataAdapter
        Dim DS_Tmp As New DataSet()
        NextFreeNPP = -1
        Try
            DA = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_DEF_NPP " & _
                " @RESIDENT_ID = @RESIDENT_ID" & _
                ", @SPR_ID = @SPR_ID", gConString)
            DA.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            DA.SelectCommand.Parameters.AddWithValue("@SPR_ID", SPR_ID)
            DA.Fill(DS_Tmp)
            NextFreeNPP = Convert.ToInt32(DS_Tmp.Tables(0).Rows(0).Item("NPP"))
        Catch err As Exception
            NextFreeNPP = -1
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_DEF_NPP: " & Chr(13) + Chr(10) & err.Message.ToString, "Сообщение об ошибке")
            Exit Function
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Enter on the bank combo goes to the ready-to-bank checkbox when no date is entered.
    ''' Otherwise it switches to the general tab and goes to tbNPP.
    ''' </summary>
    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            If (Me.tbD_PRED_BANK.Text.Trim.Length = 0) Then
                ChbFlagReadyToBank.Focus()
            Else
                Me.TabControl1.SelectedTab = TabPageGeneral
                tbNPP.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the last signatory combo goes to the certificate number while that box is enabled;
    ''' otherwise it returns to tbNPP on the general tab.
    ''' </summary>
    Private Sub cmbFIOUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tbNumberSpravki.Enabled Then
                tbNumberSpravki.Focus()
            Else
                Me.TabControl1.SelectedTab = TabPageGeneral
                tbNPP.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handled keeps the control's own Enter handling from running. SelectNextControl then moves
    ''' forward along tab stops, including nested controls, and wraps to the first control after the
    ''' last.
    ''' </summary>
    Private Sub tbDOLUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbDOLUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub tbDOLUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbFIOUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
    Private Sub cmbFIOUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The label depends only on the first character of the trimmed direction text: "1" and "2"
    ''' each get their own caption, and anything else, including empty text, gets the generic one.
    ''' </summary>
    Private Sub cmbDIRECTION_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDIRECTION.SelectedIndexChanged
        Me.Label_tbD_SPR.Text = "Дата"
        If Mid(Me.cmbDIRECTION.Text.Trim, 1, 1) = "1" Then
            Me.Label_tbD_SPR.Text = "Дата зачисления"
        ElseIf Mid(Me.cmbDIRECTION.Text.Trim, 1, 1) = "2" Then
            Me.Label_tbD_SPR.Text = "Дата расчётного документа"
        Else
            Me.Label_tbD_SPR.Text = "Дата"
        End If
    End Sub

    ''' <summary>
    ''' Enter on the checkbox ends the bank section and returns to tbNPP on the general tab.
    ''' </summary>
    Private Sub ChbFlagReadyToBank_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChbFlagReadyToBank.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.TabControl1.SelectedTab = TabPageGeneral
            tbNPP.Focus()
        End If
    End Sub

    Private Sub BtnClrD_UnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClrD_UnLoad.Click
        Call Clear_D_UnLoad()
    End Sub
    Private Sub Clear_D_UnLoad()
        Dim rc As Integer
        Dim da As SqlDataAdapter
        Dim ds As New DataSet()
        ' DefaultButton2 makes Cancel the default, so pressing Enter by reflex does not clear the
        ' date.
        rc = MsgBox("Вы действительно хотите очистить дату передачи Справки в Банк? " _
                    , MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Очистка даты передачи Справки в Банк")
        If rc = MsgBoxResult.Ok Then
            Try
                da = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_CLEAR_D_UNLOAD " & _
                    " @RESIDENT_ID = @RESIDENT_ID" & _
                    ", @SPR_ID      = @SPR_ID" & _
                    ", @USER_ID     = @USER_ID" & _
                    ", @RC          = 0", gConString)
                da.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
                ' SPR_ID is sent as the trimmed text of the certificate-number box, not as a
                ' number.
                da.SelectCommand.Parameters.AddWithValue("@SPR_ID", Me.tbNumberSpravki.Text.Trim)
                ' Concatenating with "" turns a Nothing user name into an empty string before it
                ' becomes a parameter value.
                da.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName & "")
                da.Fill(ds)
                rc = Convert.ToInt32(ds.Tables(0).Rows(0).Item("RC"))
                ' Code 10 reports a failure. Code 0 refreshes the parent grid, blanks the date and
                ' disables the button so the date cannot be cleared again. Any other code is shown
                ' as unhandled.
                Select Case rc
                    Case 10
                        Common.MsgError("Ошибка при очищении даты передачи Справки в Банк.", "Очистка даты передачи Справки в Банк")
                        Exit Sub

                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Очистка даты передачи Справки в Банк")
                        Call FrmSPR_VAL_OPR.Load_Grid(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID)
                        Me.tbD_UnLoad.Text = ""
                        Me.BtnClrD_UnLoad.Enabled = False
                        Exit Sub
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_SPR_VAL_OPR_CLEAR_D_UNLOAD: " & rc.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
            Catch err As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_CLEAR_D_UNLOAD: " & Chr(13) + Chr(10) & err.Message.ToString, "Очистка даты передачи Справки в Банк")
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the PS text is exactly 22 characters; the character at index 19 chooses the
    ''' dialog Tag. For example, '5' there gives KODOP_FOR_KREDIT and '3' gives KODOP_FOR_KONTRAKT,
    ''' while characters outside both lists leave Tag unset.
    ''' </summary>
    Private Sub btnTuningKODOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTuningKODOP.Click
        Dim FrmSelectKodOp As New FrmTunerVIDOP
        Dim PS_LASTSYMBOL As String

        If cmbPS.Text.Length = 22 Then
            PS_LASTSYMBOL = cmbPS.Text.Substring(19, 1)
            Select Case PS_LASTSYMBOL
                Case "1", "2", "3", "4", "9"
                    FrmSelectKodOp.Tag = "KODOP_FOR_KONTRAKT"
                Case "5", "6"
                    FrmSelectKodOp.Tag = "KODOP_FOR_KREDIT"
            End Select
            FrmSelectKodOp.ShowDialog()

            Dim rc As Integer
            ' After the dialog closes, the code list and DS_KODOP are cleared and reloaded using
            ' the same character, so changes made in the dialog appear in the combo.
            Me.cmbKODOP.Items.Clear()
            Me.DS_KODOP.Clear()
            rc = VK.Read_VIDOP_DS_2(Me.cmbKODOP, Me.DS_KODOP, Me.cmbPS.Text.Substring(19, 1), "30.09.2012")
            If rc = 0 Then
                Me.cmbKODOP.SelectedIndex = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' A bank must be selected. SCHET_ID is zeroed before the dialog, so a positive value
    ''' afterwards means an account was added for the BANK_ID stored alongside it.
    ''' </summary>
    Private Sub btnAddSchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSchet.Click
        Dim I As Integer
        If cmbBanks.Text.Trim.Length > 0 Then
            gLastAddedID.SCHET_ID = 0
            gLastAddedID.BANK_ID = DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("BANK_ID")
            Dim objSchetaFO As New FrmSchetaD
            ' These values are set through the form type name, not on objSchetaFO, and that dialog
            ' instance reads them there.
            FrmSchetaD.Priz_ADD = True
            FrmSchetaD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
            FrmSchetaD.Priz_ADD_from_Forms = 1
            objSchetaFO.ShowDialog()
            If gLastAddedID.SCHET_ID > 0 Then
                ' After the reload, the loop picks the new account by SCHET_ID. Setting
                ' SelectedIndex fires cmbNumSchet_SelectedIndexChanged, which fills the currency
                ' and type.
                Me.FillSchets_For_Bank()

                For I = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                    If DS_SCHET.Tables(0).Rows(I).Item("SCHET_ID") = gLastAddedID.SCHET_ID Then
                        Me.cmbNumSchet.SelectedIndex = I
                        Exit For
                    End If
                Next I
            End If
        Else
            Beep()
            MsgBox("Не выбран Уполномоченный Банк.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbBanks.Focus()
            Exit Sub
        End If

    End Sub

    Private Sub btnFindSchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSchet.Click
        VELVATIX.REFRESH.FindInCmb(cmbNumSchet, True)
    End Sub

    ''' <summary>
    ''' Finds the exact code among the combo items and reads NAMEOP from the DS_KODOP row at that
    ''' index. An unmatched code returns an empty string.
    ''' </summary>
    Private Function KodopName(ByVal pKOD As String) As String
        Dim nRow As Integer
        KodopName = ""
        nRow = cmbKODOP.FindStringExact(pKOD)
        If nRow >= 0 Then
            KodopName = Me.DS_KODOP.Tables(0).Rows(nRow).Item("NAMEOP").ToString.Trim
        End If
        Return (KodopName)
    End Function

    ''' <summary>
    ''' The shared selection fields are reset before the dialog opens, so an earlier selection
    ''' cannot be taken as this one. Only a non-blank sKODSelected updates the code and its name.
    ''' </summary>
    Private Sub btnSelectKODOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectKODOP.Click
        Dim objFrm As New FrmVidopOrVid_Uslug
        objFrm.sKODForFind = ""
        FrmVidopOrVid_Uslug.sKODSelected = ""
        FrmVidopOrVid_Uslug.sD_DOC = ""
        If (Me.cmbKODOP.Text.Trim.Length > 0) Then
            objFrm.sKODForFind = Me.cmbKODOP.Text.Trim
        End If
        FrmVidopOrVid_Uslug.sD_DOC = "30.09.2012"
        objFrm.Tag = "List_KODOP"
        objFrm.ShowDialog()
        If (FrmVidopOrVid_Uslug.sKODSelected.Trim.Length > 0) Then
            Me.cmbKODOP.Text = FrmVidopOrVid_Uslug.sKODSelected
            Me.tbKODOP.Text = KodopName(FrmVidopOrVid_Uslug.sKODSelected)
        End If
    End Sub

    ''' <summary>
    ''' When both currency codes are non-blank and equal, the rate becomes 1 with eight decimals (N8
    ''' uses the current culture's separator), and SUMK is copied unchanged from SUMP.
    ''' </summary>
    Private Sub cmbNameVALK_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameVALK.LostFocus
        If (cmbVALP.Text.Trim = cmbVALK.Text.Trim) And (cmbVALK.Text.Trim.Length > 0) Then
            tbKKURS.Text = CDec("1").ToString("N8")
            tbSUMK.Text = tbSUMP.Text
        End If
    End Sub


#Region " Windows Form Designer generated code "

#End Region

End Class
End Namespace
