' Event handlers for the contract form cover Enter-key navigation, bank selection, dialogs that
' add or edit banks and contracts, and clearing the date the project was handed to the bank. Child
' dialogs get their input through shared fields set on their class before ShowDialog. They report
' new records through gLastAddedID, which is reset to 0 beforehand so that a positive value
' afterwards means something was added. DS_Banks rows are indexed by cmbBanks.SelectedIndex, so
' the combo items must stay in the same order as the table rows. DOG_ID_Saved and DOG_NPP_Saved
' hold the current contract and are reloaded with Read_DOGOVOR.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices


Namespace VELVATIX
Partial Public Class FrmPS_Contract
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Marking the key as handled stops further processing of Enter. SelectNextControl then moves
    ''' forward in tab order among tab stops, including nested controls, and wraps past the last
    ''' one.
    ''' </summary>
    Private Sub tbDGR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDGR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub


    Private Sub tbINN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbINN.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other Enter handlers, this one leaves e.Handled unset. It switches to the partner
    ''' tab and focuses its combo.
    ''' </summary>
    Private Sub tbKPP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKPP.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabPS_Contract.SelectedTab = TabIn_PartnerRekvizit
            cmbListInPartner.Focus()
        End If
    End Sub


    Private Sub BtnRekvFromSprav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRekvFromSprav.Click
        FillTabResidentRekvizit()
    End Sub
    '----------------------------------------------------------------------
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        ' The signature tab is refilled before the registration fields are rewritten. Both run on
        ' every selection change, including the programmatic ones made in btnAddBank_Click.
        FillTabPodpisi_FromBank()
        ChangeRegNumB_In_N_PS()
    End Sub
    '----------------------------------------------------------------------
    Private Sub ChangeRegNumB_In_N_PS()
        'Если режим добавления Паспорта сделки
        If FrmPS_Contract.Priz_ADD = True Then
            ' The combo index is used directly as a row index into DS_Banks. REGNB must be at
            ' least nine characters: a value such as 1234-5678 gives 1234 from positions 0–3 and
            ' 5678 from positions 5–8, and position 4 is skipped. A shorter value throws. This
            ' only runs in add mode.
            If cmbBanks.SelectedIndex >= 0 Then
                tbRegN1.Text = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("REGNB").ToString.Substring(0, 4)
                tbRegN2.Text = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("REGNB").ToString.Substring(5, 4)
            Else
                tbRegN1.Text = ""
                tbRegN2.Text = ""
            End If
        End If
    End Sub
    '----------------------------------------------------------------------
    Private Sub cmbFIOUpolnomB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomB.GotFocus
        ' Clears the selection that focus would otherwise leave highlighted, so typing does not
        ' overwrite the whole text.
        cmbFIOUpolnomB.SelectionLength = 0
    End Sub
    '----------------------------------------------------------------------
    Private Sub ChbPriz_Project_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChbPriz_Project.CheckedChanged
        ' The label colour shows the checkbox state: blue when checked, black otherwise.
        If ChbPriz_Project.Checked Then
            LblProjectPS.ForeColor = Color.Blue
        Else
            LblProjectPS.ForeColor = Color.Black
        End If

    End Sub
    '----------------------------------------------------------------------
    Private Sub btnAddBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddBank.Click

        ' Reset before the dialog, so a positive BANK_ID afterwards means the dialog saved a new
        ' bank. The add flag is a shared member of FrmBankD, set before the instance is shown.
        [GLOBAL].gLastAddedID.BANK_ID = 0
        Dim OFrm As New FrmBankD
        FrmBankD.Priz_ADD = True
        OFrm.ShowDialog()
        OFrm.Dispose()
        If [GLOBAL].gLastAddedID.BANK_ID > 0 Then
            ' The combo and DS_Banks are reloaded together, which keeps item and row indexes
            ' aligned for ChangeRegNumB_In_N_PS.
            cmbBanks.Items.Clear()
            '   assign the return value from the call
            If VK.Read_Banks_DS(cmbBanks, DS_Banks) = 0 Then
                cmbBanks.SelectedIndex = -1
            End If

            ' Linear search for the newly added bank. Setting SelectedIndex raises
            ' SelectedIndexChanged, which refills signatures and registration numbers. If no row
            ' matches, the selection stays as the reload left it.
            For I As Integer = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If DS_Banks.Tables(0).Rows(I).Item("BANK_ID") = [GLOBAL].gLastAddedID.BANK_ID Then
                    cmbBanks.SelectedIndex = I
                    Exit For

                End If
            Next
        End If
    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown

        ' Enter jumps straight to the contract-code combo.
        If e.KeyCode = Keys.Enter Then
            cmbKodContract.Focus()
        End If
    End Sub
    '----------------------------------------------------------------------
    Private Sub ChbPriz_Project_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChbPriz_Project.KeyDown
        ' Enter moves to the resident requisites tab and its first name box.
        If e.KeyCode = Keys.Enter Then
            TabPS_Contract.SelectedTab = TabResidentRekvizit
            tbNameR.Focus()
        End If
    End Sub
    '----------------------------------------------------------------------
    Private Sub BtnClrD_UnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClrD_UnLoad.Click
        Clear_D_UnLoad()
    End Sub
    '----------------------------------------------------------------------
    Private Sub Clear_D_UnLoad()
        Dim SqlDA As SqlClient.SqlDataAdapter
        Dim DS_Proc As DataSet = New DataSet
        ''' - 0  - при правильном ответе
        ''' - 10 - ошибка
        Dim RC As Integer

        Dim resD As Integer
        ' Style 289 is OKCancel (1) plus Question (32) plus DefaultButton2 (256), so Cancel is the
        ' default. The date is cleared only when OK (result 1) is chosen.
        resD = MsgBox("Вы действительно хотите очистить дату передачи проекта Паспорта сделки в Банк? ", 289, _
                      "Очистка даты передачи проекта Паспорта сделки в Банк")
        If resD = 1 Then
            Try
                ' The resident and passport IDs are concatenated into the EXECUTE text, while the
                ' user name goes in as a parameter, with an empty string when it is Nothing. @RC
                ' is passed as 0, and the result comes back in the RC column of the first row of
                ' the first result set.
                SqlDA = New SqlClient.SqlDataAdapter("EXECUTE U_PS_CLEAR_D_UNLOAD  @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", @PS_ID       = " & ID_Saved.ToString & ", " & _
                                                     "@USER_ID     = @USER_ID, @RC          = 0", [GLOBAL].gConString)
                SqlDA.SelectCommand.Parameters.AddWithValue("@USER_ID", If(gAppUserName, ""))
                SqlDA.Fill(DS_Proc)
                ' If the procedure returns no result set or no rows, this throws, and the Catch
                ' reports it.
                RC = Convert.ToInt32(DS_Proc.Tables(0).Rows(0).Item("RC"))
                Select Case RC
                    Case 10
                        MsgError("Ошибка при очищении даты передачи проекта Паспорта сделки в Банк.", "Очистка даты передачи проекта Паспорта сделки в Банк")
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", 64, "Очистка даты передачи проекта Паспорта сделки в Банк")
                        ' On success, the list form grid reloads at the current passport, and the
                        ' date box is emptied. The button is disabled because there is no date
                        ' left to clear.
                        FrmListPS.Load_Grid(VELVATIX.REFRESH.GetCurPS_ID)
                        tbD_UnLoad.Text = ""
                        Me.BtnClrD_UnLoad.Enabled = False
                        Exit Sub
                    Case Else
                        ' Any code other than 0 or 10 is reported as unhandled, and the form is
                        ' left unchanged.
                        MsgError("Необработанный код возврата процедуры U_PS_CLEAR_D_UNLOAD: " & RC.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_CLEAR_D_UNLOAD: " & vbCrLf & ex.Message.ToString, "Очистка даты передачи проекта Паспорта сделки в Банк")
            Finally
                ' Runs after every path, including the Exit Sub statements inside Try and a caught
                ' exception.
                [GLOBAL].gConString.Close()

            End Try
        End If
    End Sub
    '----------------------------------------------------------------------
    Private Sub btnFindDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        ' Snapshot of the current contract and agreement, compared after the dialog to decide
        ' whether a reload is needed.
        Dim SelDog_ID As Integer, SelDog_NPP As Int32
        Dim OFrm As FrmFindBIK_SWIFT
        SelDog_ID = DOG_ID_Saved
        SelDog_NPP = DOG_NPP_Saved
        OFrm = New FrmFindBIK_SWIFT
        ' The Tag tells the shared search dialog which lookup mode to use.
        OFrm.Tag = "DOGOVOR_CONTRACT"
        OFrm.ShowDialog()
        ' Read_DOGOVOR runs only when either saved value changed while the dialog was open.
        If DOG_ID_Saved = SelDog_ID And DOG_NPP_Saved = SelDog_NPP Then
        Else
            Read_DOGOVOR()
        End If
    End Sub
    '----------------------------------------------------------------------
    Private Sub tbD_PRED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbN_PS_MOD.Focus()
        End If
    End Sub

    Private Sub tbD_PRED_PEREOF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED_PEREOF.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbPRIM.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The two date boxes share one pattern: focus clears the selection, each text change passes
    ''' through FiltrInputDate, and leaving the box calls FormatInputDate.
    ''' </summary>
    Private Sub tbD_PRED_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.GotFocus
        tbD_PRED.SelectionLength = 0
    End Sub
    Private Sub tbD_PRED_PEREOF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_PEREOF.GotFocus
        tbD_PRED_PEREOF.SelectionLength = 0
    End Sub
    Private Sub tbD_PRED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.LostFocus
        FormatInputDate(tbD_PRED)
    End Sub

    Private Sub tbD_PRED_PEREOF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_PEREOF.LostFocus
        FormatInputDate(tbD_PRED_PEREOF)
    End Sub

    Private Sub tbD_PRED_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_PRED.TextChanged
        FiltrInputDate(tbD_PRED)
    End Sub

    Private Sub tbD_PRED_PEREOF_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_PRED_PEREOF.TextChanged
        FiltrInputDate(tbD_PRED_PEREOF)
    End Sub
    Private Sub btnAddDOD_ID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDOG_ID.Click
        ' Both IDs are reset, and the reload happens only when the dialog sets both of them to
        ' positive values.
        gLastAddedID.DOG_ID = 0
        gLastAddedID.DOG_NPP = 0
        Dim OFrm As New FrmDOGOVOR_Contract
        ' Both add flags set to True ask the dialog for a new contract with its first entry, under
        ' the current resident.
        FrmDOGOVOR_Contract.Priz_ADD_DOG = True
        FrmDOGOVOR_Contract.Priz_ADD_NPP = True
        FrmDOGOVOR_Contract.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmDOGOVOR_Contract.DOG_ID_Saved = 0
        ' The first character of the contract-code text is passed on. An empty combo text gives an
        ' empty string.
        FrmDOGOVOR_Contract.strVID_DOG = Mid(cmbKodContract.Text, 1, 1)
        OFrm.ShowDialog()
        If gLastAddedID.DOG_ID > 0 And gLastAddedID.DOG_NPP > 0 Then
            'ТЕКУЩИЕ значения стоят сверху
            DOG_ID_Saved = gLastAddedID.DOG_ID
            DOG_NPP_Saved = gLastAddedID.DOG_NPP
            Read_DOGOVOR()
        End If

    End Sub

    Private Sub btnAddDOG_NPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDOG_NPP.Click
        ' A supplementary agreement needs an existing contract. Only DOG_ID_Saved is checked here,
        ' not DOG_NPP_Saved.
        If DOG_ID_Saved = 0 Then
            MsgBox("Контракт не выбран", 64, "Добавление доп.соглашения к выбранному Контракту")
            Exit Sub
        End If
        gLastAddedID.DOG_ID = 0
        gLastAddedID.DOG_NPP = 0
        Dim OFrm As New FrmDOGOVOR_Contract
        ' A False contract flag with a True agreement flag adds a new entry to the existing
        ' DOG_ID_Saved.
        FrmDOGOVOR_Contract.Priz_ADD_DOG = False
        FrmDOGOVOR_Contract.Priz_ADD_NPP = True
        FrmDOGOVOR_Contract.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmDOGOVOR_Contract.DOG_ID_Saved = DOG_ID_Saved
        OFrm.ShowDialog()
        If gLastAddedID.DOG_ID > 0 And gLastAddedID.DOG_NPP > 0 Then
            'ТЕКУЩИЕ значения стоят сверху
            DOG_ID_Saved = gLastAddedID.DOG_ID
            DOG_NPP_Saved = gLastAddedID.DOG_NPP
            Read_DOGOVOR()
        End If
    End Sub

    Private Sub btnEditDogovor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDogovor.Click
        ' Editing needs both the contract ID and the agreement number.
        If DOG_ID_Saved = 0 Or DOG_NPP_Saved = 0 Then
            MsgBox("Контракт не выбран", 64, "Коррекция выбранного Контракта")
            Exit Sub
        End If
        Dim OFrm As New FrmDOGOVOR_Contract
        FrmDOGOVOR_Contract.Priz_ADD_DOG = False
        FrmDOGOVOR_Contract.Priz_ADD_NPP = False
        FrmDOGOVOR_Contract.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmDOGOVOR_Contract.DOG_ID_Saved = DOG_ID_Saved
        FrmDOGOVOR_Contract.DOG_NPP_Saved = DOG_NPP_Saved
        OFrm.ShowDialog()
        ' Reloads without checking whether anything was saved, so even a cancelled dialog rereads
        ' the contract.
        Read_DOGOVOR()
    End Sub

End Class
End Namespace
