' Collects filter choices for a report of confirming documents and passes them to the report
' viewer through the class's Shared ...ForRep fields. Load fills the lookup combos, and each
' starts with a "< все >" entry, so combo index i maps to row i-1 of the matching DataSet table.
' Selection changes cascade: the resident or contract-kind combo refills the contract list, and
' the contract or bank combo refills the PS list, because setting a combo's SelectedIndex raises
' these handlers again. Printing runs Check first, then MakeParameters, and only then the report
' call, so the Shared fields hold the current filters.
Option Strict Off
Option Explicit On 
Namespace VELVATIX
Public Class FrmOTCHET_CONFIRM_DOC

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Filter values for the report, written only by MakeParameters. An empty string means no
    ''' filter on that field. Being Shared, they can be reached without a form instance.
    ''' </summary>
    Public Shared RESIDENT_IDForRep As String = ""
    Public Shared TYPE_DOGForRep As String = ""
    Public Shared DOG_IDForRep As String = ""
    Public Shared BANK_IDForRep As String = ""
    Public Shared PS_IDForRep As String = ""
    Public Shared KODDForRep As String = ""
    Public Shared D_DOC_SForRep As String = ""
    Public Shared D_DOC_POForRep As String = ""
    Public Shared VALPForRep As String = ""
    Public Shared DIRECTIONForRep As String = ""
    Public Shared FLAG_PD_ALLForRep As String = ""
    Public Shared FLAG_PD_SPRForRep As String = ""

    ''' <summary>
    ''' These tables hold the rows behind the combos of the same name. Their row order must match
    ''' the item order after the "&lt; все &gt;" placeholder, or the index-1 lookups pick the wrong
    ''' row.
    ''' </summary>
    Private DS_Residents As New DataSet
    Private DS_DOG As New DataSet
    Private DS_Banks As New DataSet
    Private DS_PS As New DataSet
    Private DS_CONFIRM_DOC As New System.Data.DataSet

    Private Sub FrmOTCHET_CONFIRM_DOC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim retval As Integer

        ' Участники
        cmbResidents.Items.Clear()
        ' The placeholder sits at index 0, so a real resident at combo index 3 is read from
        ' DS_Residents row 2.
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        retval = VK.Read_Residents(cmbResidents, DS_Residents)
        ' A nonzero result makes the form clear the combo and leave Load at once, so the combos
        ' loaded after this one stay as they are.
        If retval <> 0 Then
            cmbResidents.Items.Clear()
            Return
        Else
            ' Moving from -1 to 0 raises cmbResidents_SelectedIndexChanged, which rebuilds the
            ' contract list.
            cmbResidents.SelectedIndex = 0
        End If

        ' Виды договоров
        cmbKodContract.Items.Clear()
        cmbKodContract.Items.Add("< все >")
        ' No DataSet is kept for contract kinds. The kind code is later taken from the first
        ' character of the selected text.
        retval = VK.Vid_KontrRead(cmbKodContract, 0)
        If retval = 0 Then cmbKodContract.SelectedIndex = 0


        ' Договоры
        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        ' Contracts are loaded only once a resident or kind is chosen, in Fill_DOGOVOR_For_Otchet.
        cmbDOGOVOR.SelectedIndex = 0

        ' Банки
        cmbBanks.Items.Clear()
        cmbBanks.Items.Add("< все >")
        retval = VK.Read_Banks_DS(cmbBanks, DS_Banks)
        If retval <> 0 Then
            cmbBanks.Items.Clear()
            Return
        Else
            cmbBanks.SelectedIndex = 0
        End If
        'Пс
        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        ' PS entries are loaded only by Fill_PS_For_Otchet, after another filter is chosen.
        cmbPS.SelectedIndex = 0
        ' (02) КОД ВИДА ДОКУМЕНТА
        cmbKODD.Items.Clear()
        cmbKODD.Items.Add("< все >")
        retval = VK.Read_CONFIRM_DOC(cmbKODD, DS_CONFIRM_DOC)
        If retval <> 0 Then
            cmbKODD.Items.Clear()
            Return
        Else
            cmbKODD.SelectedIndex = 0
        End If


        ' (04)  КОД ВАЛЮТЫ ДОКУМЕНТА
        cmbKVALK.Items.Clear()
        ' The currency list has no placeholder. Index -1 leaves the text blank, and blank means no
        ' currency filter in both Check and MakeParameters.
        retval = VK.VALWRead(cmbKVALK)
        If retval <> 0 Then
            Return
        Else
            cmbKVALK.SelectedIndex = -1
        End If

    End Sub

    Private Sub FrmOTCHET_CONFIRM_DOC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter key presses are marked handled at form level. The KeyDown handlers below do the
        ' focus moves instead.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' MakeParameters must not run on rejected input, because the report reads the fields it
        ' writes.
        If Not Check() Then Return
        MakeParameters()

        Dim p As FrmReportViewer
        ' View mode opens a viewer window and calls the report with 0. Print mode calls it with 1
        ' and opens no window.
        If RadioBtnView.Checked Then
            p = New FrmReportViewer
            p.Text = "Список Подтверждающих документов"
            p.Show()
            FrmReportViewer.Print_CONFIRM_DOC_OTCHET(0)
        Else
            FrmReportViewer.Print_CONFIRM_DOC_OTCHET(1)
        End If
    End Sub

    Private Sub MakeParameters()
        ' Обнуление параметров
        RESIDENT_IDForRep = ""
        ' Every field is reset first, so a filter cleared on the form cannot carry over from an
        ' earlier run. The two flags start at "0" rather than empty.
        TYPE_DOGForRep = ""
        DOG_IDForRep = ""
        BANK_IDForRep = ""
        PS_IDForRep = ""
        KODDForRep = ""
        D_DOC_SForRep = ""
        D_DOC_POForRep = ""
        VALPForRep = ""
        DIRECTIONForRep = ""
        FLAG_PD_ALLForRep = "0"
        FLAG_PD_SPRForRep = "0"

        ' участники
        If cmbResidents.SelectedIndex > 0 Then RESIDENT_IDForRep = Trim(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"))
        ' Вид договоров:
        If cmbKodContract.SelectedIndex > 0 Then TYPE_DOGForRep = Mid$(cmbKodContract.Text, 1, 1)
        ' Договор
        If cmbDOGOVOR.SelectedIndex > 0 Then
            ' A contract row carries its own resident, which replaces any resident chosen above.
            ' The kind filter is dropped because the contract already fixes it. Example: contract
            ' combo index 2 reads DS_DOG row 1.
            DOG_IDForRep = Trim(DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("DOG_ID"))
            RESIDENT_IDForRep = Trim(DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("RESIDENT_ID"))
            TYPE_DOGForRep = ""
        End If

        ' Уполномоченный банк
        If cmbBanks.SelectedIndex > 0 Then BANK_IDForRep = Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID"))
        'PS
        If cmbPS.SelectedIndex > 0 Then
            ' This runs after the contract block, so when both are chosen, the PS row's resident
            ' is the one kept.
            PS_IDForRep = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("PS_ID")
            RESIDENT_IDForRep = Trim(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("RESIDENT_ID"))
        End If
        ' (02) вид документа
        If cmbKODD.SelectedIndex > 0 Then KODDForRep = cmbKODD.Text.Trim
        ' (03, 21) дата документа
        If txtDZAP_C.Text.Trim.Length <> 0 Then D_DOC_SForRep = txtDZAP_C.Text.Trim
        ' Dates are passed as typed, after trimming. The direction filter below keeps only its
        ' first character, so "2 - ВЫВОЗ ТОВАРОВ С ТАМОЖ.ТЕРРИТОРИИ РФ" gives "2".
        If txtDZAP_PO.Text.Trim.Length <> 0 Then D_DOC_POForRep = txtDZAP_PO.Text.Trim
        ' (04) Код валюты документа
        If cmbKVALK.Text.Trim.Length <> 0 Then VALPForRep = cmbKVALK.Text.Trim
        ' (17) Направление
        If cmbDIRECTION.Text.Trim.Length <> 0 Then DIRECTIONForRep = Mid$(cmbDIRECTION.Text.Trim, 1, 1)

        ' Идентификация на ПC
        If rbtnPD_PS.Checked = True Then FLAG_PD_ALLForRep = "1"
        ' If neither radio button is checked, FLAG_PD_ALLForRep stays "0". rbtnPD_PS gives "1" and
        ' rbtnPD_DOG gives "2".
        If rbtnPD_DOG.Checked = True Then FLAG_PD_ALLForRep = "2"
        ' Включение ПД в Справку о ПД
        If Not rbtnPD_DOG.Checked Then
            ' This is read only while rbtnPD_DOG is unchecked, which matches gbPD_SPR being
            ' disabled in that case. rbtnPD_SPR gives "1", rbtnPD_NO_SPR gives "2", and otherwise
            ' the flag stays "0".
            If rbtnPD_SPR.Checked = True Then FLAG_PD_SPRForRep = "1"
            If rbtnPD_NO_SPR.Checked = True Then FLAG_PD_SPRForRep = "2"
        End If

    End Sub

    ''' <summary>
    ''' Returns False after showing a message and focusing the offending control at the first failed
    ''' rule. Returns True when all rules pass.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        ' Участники
        If cmbResidents.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Участник ВЭД.", 48, Me.Text)
            cmbResidents.Focus()
            Return False
        End If

        '(04)  код валюты документа
        If cmbKVALK.Text.Trim.Length <> 0 Then
            ' FindStringExact returns -1 when no item text matches in full, ignoring case. Typed
            ' codes outside the loaded list are rejected.
            Dim Proverka As Integer = cmbKVALK.FindStringExact(Trim(cmbKVALK.Text))
            If Proverka < 0 Then
                '' ... нет в справочнике
                Beep()
                MsgBox("Код валюты отсутствует в справочнике.", 48, Me.Text)
                cmbKVALK.Focus()
                Return False
            End If
        End If


        ' (03,21)  дата документа
        If Not txtDZAP_C.Text.Trim.Length = 0 And Not txtDZAP_PO.Text.Trim.Length = 0 Then
            ' The range is checked only when both dates are filled, because one empty date leaves
            ' that end open. The comparison uses the FormatDateForEqual results, not the raw text.
            If FormatDateForEqual(txtDZAP_C.Text) > FormatDateForEqual(txtDZAP_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", 48, Me.Text)
                txtDZAP_C.Focus()
                Return False
            End If
        End If
        ' A blank currency and blank dates pass, since they mean no filter.
        Return True
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        ' Also raises the PS refill in turn, because resetting the contract combo fires its own
        ' SelectedIndexChanged.
        Fill_DOGOVOR_For_Otchet()
    End Sub

    Private Sub Fill_DOGOVOR_For_Otchet()
        Dim retval, RESIDENT_ID As Integer
        ' If no kind is chosen, this default string goes to the query unchanged. RESIDENT_ID stays
        ' 0 when no resident is chosen.
        Dim TYPE_DOG As String = "1234569"
        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        ' This reset raises cmbDOGOVOR_SelectedIndexChanged, so the PS list is rebuilt before the
        ' contract query runs.
        cmbDOGOVOR.SelectedIndex = 0
        If cmbResidents.SelectedIndex > 0 Or cmbKodContract.SelectedIndex > 0 Then
            If cmbResidents.SelectedIndex > 0 Then RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            If cmbKodContract.SelectedIndex > 0 Then TYPE_DOG = Mid$(cmbKodContract.Text, 1, 1)

            ' The query runs only when a resident or kind is chosen. Otherwise the list keeps just
            ' the placeholder.
            retval = VK.Read_DOGOVOR_For_Reports(cmbDOGOVOR, DS_DOG, RESIDENT_ID, 0, TYPE_DOG)
            If retval = 0 Then
                cmbDOGOVOR.SelectedIndex = 0
            Else
                ' On failure even the placeholder is removed, so the count drops to 0 and the find
                ' button below is disabled.
                cmbDOGOVOR.Items.Clear()
            End If
        End If
        ' More than one item means at least one real contract beside the placeholder.
        If cmbDOGOVOR.Items.Count > 1 Then
            btnFindDOGOVOR.Enabled = True
        Else
            btnFindDOGOVOR.Enabled = False
        End If
    End Sub

    Private Sub Fill_PS_For_Otchet()
        Dim retval, RESIDENT_ID As Integer
        ' Unchosen filters are passed as "0" for the kind and 0 for the contract and bank.
        Dim TYPE_DOG As String = "0"
        Dim DOG_ID, BANK_ID As Integer
        DOG_ID = 0
        BANK_ID = 0
        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0
        If cmbResidents.SelectedIndex > 0 Or cmbKodContract.SelectedIndex > 0 Or cmbDOGOVOR.SelectedIndex > 0 Or cmbBanks.SelectedIndex > 0 Then
            If cmbResidents.SelectedIndex > 0 Then RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            If cmbKodContract.SelectedIndex > 0 Then TYPE_DOG = Mid$(cmbKodContract.Text, 1, 1)
            ' As in MakeParameters, a chosen contract's resident replaces the resident picked in
            ' cmbResidents.
            If cmbDOGOVOR.SelectedIndex > 0 Then DOG_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("DOG_ID") : RESIDENT_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("RESIDENT_ID")
            If cmbBanks.SelectedIndex > 0 Then BANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID")

            ' The query runs if any one of the four filters is chosen.
            retval = VK.Read_PS_For_Otchet3(cmbPS, DS_PS, RESIDENT_ID, TYPE_DOG, DOG_ID, BANK_ID, 0)
            If retval = 0 Then
                cmbPS.SelectedIndex = 0
            Else
                cmbPS.Items.Clear()
            End If
        End If

        ' The find button is enabled only when real PS entries exist beside the placeholder.
        If cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If

    End Sub

    Private Sub cmbKVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKVALK.SelectedIndexChanged
        Dim retval As Integer
        Dim NameV As String

        ' On success, NameV is shown in txtNameV. Any other result blanks the name.
        retval = VK.VALW_GetName(Trim(cmbKVALK.Text), NameV)
        If retval = 0 Then
            txtNameV.Text = NameV
        Else
            txtNameV.Text = ""
        End If
    End Sub

    'проверка на ввод КОДВ
    Private Sub cmbKVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.Validated
        Dim retval As Integer
        Dim NameV As String
        ' A blank code is allowed and shows no message. Only a non-blank code that fails lookup is
        ' reported and refocused.
        If Len(cmbKVALK.Text.Trim) <> 0 Then
            retval = VK.VALW_GetName(Trim(cmbKVALK.Text), NameV)
            If retval = 0 Then
                txtNameV.Text = NameV

            Else
                txtNameV.Text = ""
                MsgBox("Код валюты отсутствует в справочнике", 48, "Список ПС")
                cmbKVALK.Focus()
            End If
        End If
    End Sub

    'очистка txtNameV
    Private Sub cmbKVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.LostFocus
        ' Empties the currency name once the code box is left blank, since Validated skips blank
        ' text.
        If Len(cmbKVALK.Text.Trim) = 0 Then

            txtNameV.Text = ""
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Обнуление параметров
        cmbResidents.SelectedIndex = 0
        ' Each index reset raises the same SelectedIndexChanged handlers as a user choice, so the
        ' contract and PS lists are rebuilt during the clear.
        cmbKodContract.SelectedIndex = 0
        cmbDOGOVOR.SelectedIndex = 0
        cmbBanks.SelectedIndex = 0
        cmbPS.SelectedIndex = 0
        cmbKODD.SelectedIndex = 0
        txtDZAP_C.Text = ""
        txtDZAP_PO.Text = ""
        cmbKVALK.Text = ""
        txtNameV.Text = ""
        cmbDIRECTION.SelectedIndex = -1
        rbtnAllPD_DOG.Checked = True
        rbtnAllPD_SPR.Checked = True
        RadioBtnView.Checked = True
    End Sub
    Private Sub txtDZAP_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDZAP_C.TextChanged
        ' Every edit of the start date passes through FiltrInputDate, and leaving the box passes
        ' through FormatInputDate. Check and MakeParameters read the text after both.
        FiltrInputDate(txtDZAP_C)
    End Sub
    Private Sub txtDZAP_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDZAP_C.LostFocus
        FormatInputDate(txtDZAP_C)
    End Sub
    Private Sub txtDZAP_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDZAP_PO.TextChanged
        FiltrInputDate(txtDZAP_PO)
    End Sub

    Private Sub txtDZAP_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDZAP_PO.LostFocus
        FormatInputDate(txtDZAP_PO)
    End Sub
    Private Sub FrmOTCHET_SPR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Same Enter suppression as FrmOTCHET_CONFIRM_DOC_KeyPress.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        End If
    End Sub

    'Перемещение по форме отчётов клавишей "Enter"
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter moves focus along a fixed path: resident, then kind, then contract, then bank,
            ' then PS, then document kind.
            cmbKodContract.Focus()
        End If
    End Sub
    Private Sub cmbAccountsOrPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbKODD.Focus()
        End If
    End Sub
    Private Sub cmbKODD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Arguments are forward, tab-stop controls only, nested containers included, wrapping
            ' at the end.
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub txtDZAP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDZAP_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub txtDZAP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDZAP_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub cmbKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub txtNameV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNameV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub RadioBtnView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnView.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' The output-mode buttons send focus back to the first filter.
            cmbResidents.Focus()
        End If

    End Sub
    Private Sub RadioBtnPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrint.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        ' Search is enabled for residents, and for contracts and PS only when their lists have
        ' entries.
        FindInCmb(cmbResidents, True)

    End Sub

    Private Sub cmbDIRECTION_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDIRECTION.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub


    Private Sub cmbNaprav_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODD.SelectedIndexChanged
        ' The direction list depends on the document code, so it is rebuilt whenever cmbKODD
        ' changes.
        cmbDIRECTION.Items.Clear()

        Dim StrKod As String = cmbKODD.Text.Trim
        ' Only codes "01", "02", "04" and "14" enable a direction choice, each with its own two
        ' meanings for "1" and "2".
        If StrKod = "01" OrElse StrKod = "02" Then
            cmbDIRECTION.Enabled = True
            ' The blank first item lets the user pick no direction, which leaves DIRECTIONForRep
            ' empty.
            cmbDIRECTION.Items.Add("")
            cmbDIRECTION.Items.Add("1 - ВВОЗ ТОВАРОВ НА ТАМОЖ.ТЕРРИТОРИЮ РФ")
            cmbDIRECTION.Items.Add("2 - ВЫВОЗ ТОВАРОВ С ТАМОЖ.ТЕРРИТОРИИ РФ")
        ElseIf StrKod = "04" Then
            cmbDIRECTION.Enabled = True
            cmbDIRECTION.Items.Add("")
            cmbDIRECTION.Items.Add("1 - ПОЛУЧЕНИЕ РЕЗИДЕНТОМ УСЛУГ")
            cmbDIRECTION.Items.Add("2 - ОКАЗАНИЕ РЕЗИДЕНТОМ УСЛУГ")
        ElseIf StrKod = "14" Then
            cmbDIRECTION.Enabled = True
            cmbDIRECTION.Items.Add("")
            cmbDIRECTION.Items.Add("1 - ИСПОЛНЕНИЕ ОБЯЗАТЕЛЬСТВ РЕЗИДЕНТОМ")
            cmbDIRECTION.Items.Add("2 - ИСПОЛНЕНИЕ ОБЯЗАТЕЛЬСТВ НЕРЕЗИДЕНТОМ")
        Else
            ' For other codes the list stays empty and disabled, so no direction filter is passed.
            cmbDIRECTION.Enabled = False
        End If
        ' Clears any earlier selection, so a direction from the previous code is never sent.
        cmbDIRECTION.SelectedIndex = -1
    End Sub

    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        ' The PS combo is searched with the same flag as banks, unlike residents.
        FindInCmb(cmbPS, False)
    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbPS.Focus()
        End If
    End Sub
    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)

        End If
    End Sub
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        ' A bank choice narrows the PS list. It does not affect the contract list.
        Fill_PS_For_Otchet()
    End Sub

    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        ' A kind choice refills contracts, and that reset refills PS in turn.
        Fill_DOGOVOR_For_Otchet()
    End Sub

    Private Sub cmbDOGOVOR_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDOGOVOR.SelectedIndexChanged
        ' A contract choice passes its DOG_ID and resident to the PS query.
        Fill_PS_For_Otchet()
    End Sub

    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDOGOVOR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbBanks.Focus()
        End If
    End Sub

    Private Sub rbtnAllPD_SPR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbtnAllPD_SPR.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub rbtnPD_SPR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbtnPD_SPR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub rbtnPD_NO_SPR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbtnPD_NO_SPR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub rbtnPD_DOG_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnPD_DOG.CheckedChanged
        If rbtnPD_DOG.Checked Then
            ' Contract-level identification has no inclusion option, so the group is disabled and
            ' MakeParameters skips FLAG_PD_SPRForRep.
            gbPD_SPR.Enabled = False
        Else
            gbPD_SPR.Enabled = True
        End If
    End Sub

    Private Sub rbtnPD_DOG_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbtnPD_DOG.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub rbtnPD_PS_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbtnPD_PS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub rbtnAllPD_DOG_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles rbtnAllPD_DOG.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub btnFindBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBank.Click
        ' Banks are searched the same way as PS.
        FindInCmb(cmbBanks, False)
    End Sub
End Class
End Namespace
