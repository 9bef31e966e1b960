' A filter form for the payments report. On load it fills lookup combo boxes through shared helper
' reads. Most of them get an "< все >" entry at index 0, so a combo index minus one is the
' matching row in the dataset filled with it. Choosing a resident or contract kind rebuilds the
' contract list, and choosing a contract or bank rebuilds the cmbPS list. Print runs Check, then
' MakeParameters, which writes every selection into the Shared *ForRep fields before
' Print_OPLATA_OTCHET is called with 0 for on-screen view or 1 otherwise.
Namespace VELVATIX
Public Class FrmOTCHET_OPLATA

    ''' <summary>
    ''' Shared hand-off fields for the report, one per filter, all held as text. MakeParameters
    ''' resets them on every print. An empty string means the control was left at "&lt; все &gt;" or
    ''' blank.
    ''' </summary>
    Public Shared RESIDENT_IDForRep As String = ""
    Public Shared TYPE_DOGForRep As String = ""
    Public Shared DOG_IDForRep As String = ""
    Public Shared BANK_IDForRep As String = ""
    Public Shared PS_IDForRep As String = ""
    Public Shared DIRECTIONForRep As String = ""
    Public Shared VALPForRep As String = ""
    Public Shared KODOP_SForRep As String = ""
    Public Shared KODOP_POForRep As String = ""
    Public Shared TYPE_35ForRep As String = ""
    Public Shared TYPE_99010ForRep As String = ""
    Public Shared NPP_SForRep As String = ""
    Public Shared NPP_POForRep As String = ""
    Public Shared D_REFER_SForRep As String = ""
    Public Shared D_REFER_POForRep As String = ""
    Public Shared KODSForRep As String = ""
    Public Shared KODS_IN_BANKForRep As String = ""
    ''' <summary>
    ''' The two flag fields default to "0" when the "any" radio button is checked, and
    ''' MakeParameters sets them to "1" or "2" from the other radio buttons.
    ''' </summary>
    Public Shared FLAG_BANKForRep As String = "0"
    Public Shared FLAG_PSForRep As String = "0"

    ''' <summary>
    ''' Each dataset is filled together with its combo, so row i matches combo item i + 1. DS_DOG
    ''' and DS_PS are filled only later, by Fill_DOGOVOR_For_Otchet and Fill_PS_For_Otchet.
    ''' </summary>
    Dim DS_Residents As New DataSet
    Dim DS_DOG As New DataSet
    Dim DS_Banks As New DataSet
    Dim DS_PS As New DataSet
    Dim DS_KODOP As New DataSet

    ''' <summary>
    ''' The fill order matters: if the residents, banks, currency or operation-code reads fail, the
    ''' handler exits and every combo after that point stays unfilled.
    ''' </summary>
    Private Sub FrmOTCHET_OPLATA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer


        cmbResidents.Items.Clear()
        ' The "< все >" entry is added before the read so that the dataset rows start at combo
        ' index 1.
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        If Read_Residents(cmbResidents, DS_Residents) <> 0 Then
            cmbResidents.Items.Clear()
            Exit Sub
        Else
            ' Moving from -1 to 0 raises cmbResidents_SelectedIndexChanged, so
            ' Fill_DOGOVOR_For_Otchet already runs here during load.
            cmbResidents.SelectedIndex = 0
        End If

        cmbKodContract.Items.Clear()
        cmbKodContract.Items.Add("< все >")
        ' A nonzero result here does not stop loading; the combo keeps only "< все >" with no
        ' selection.
        Dim Err66 As Integer = Vid_KontrRead(cmbKodContract, 3)
        If Err66 = 0 Then
            cmbKodContract.SelectedIndex = 0
        End If

        ' The contract list starts with only the "< все >" entry. Fill_DOGOVOR_For_Otchet fills it
        ' once a resident or contract kind is chosen.
        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0

        cmbBanks.Items.Clear()
        cmbBanks.Items.Add("< все >")
        If Read_Banks_DS(cmbBanks, DS_Banks) <> 0 Then
            cmbBanks.Items.Clear()
            Exit Sub
        Else
            ' Selecting index 0 raises cmbBanks_SelectedIndexChanged, which runs
            ' Fill_PS_For_Otchet for the first time.
            cmbBanks.SelectedIndex = 0
        End If

        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0

        ' No items are added to cmbNaprav here, so it must already hold items, or setting index 0
        ' throws.
        cmbNaprav.SelectedIndex = 0

        cmbKVALP.Items.Clear()
        ' The currency combo has no "< все >" entry. A blank selection (-1) means no currency
        ' filter.
        Dim err1 As Integer = VALWRead(cmbKVALP)
        If err1 <> 0 Then
            Exit Sub
        End If
        cmbKVALP.SelectedIndex = -1

        cmbKODOP_C.Items.Clear()
        ' Both operation-code combos are filled with the same DS_KODOP. The form never reads rows
        ' from it: MakeParameters takes the codes from the combo text.
        Dim err7 As Integer = Read_VIDOP_DS_FOR_OTCHET(cmbKODOP_C, DS_KODOP, "0", "")
        If err7 <> 0 Then
            cmbKODOP_C.Items.Clear()
            Exit Sub
        Else
            cmbKODOP_C.SelectedIndex = -1
        End If

        cmbKODOP_PO.Items.Clear()
        Dim err8 As Integer = Read_VIDOP_DS_FOR_OTCHET(cmbKODOP_PO, DS_KODOP, "0", "")
        If err8 <> 0 Then
            cmbKODOP_PO.Items.Clear()
            Exit Sub
        Else
            cmbKODOP_PO.SelectedIndex = -1
        End If


        CmbCountry.Items.Clear()
        CmbNameCountry.Items.Clear()
        ' CountryRead fills the name and code combos in step, so index i in one is the same
        ' country as index i in the other. The paired SelectedIndexChanged handlers rely on this.
        If CountryRead(CmbNameCountry, CmbCountry) = 0 Then
            CmbCountry.SelectedIndex = -1
            CmbNameCountry.SelectedIndex = -1
        End If

        ' Copies the country lists into the IN_BANK pair, keeping the same index match between
        ' code and name. The loop runs even if CountryRead returned an error, and then copies
        ' whatever items exist.
        For i = 0 To CmbCountry.Items.Count - 1
            cmbKODS_IN_BANK.Items.Add(CmbCountry.Items.Item(i))
            cmbNameCountry_IN_BANK.Items.Add(Me.CmbNameCountry.Items.Item(i))
        Next i

        cmbTYPE.Items.Clear()
        ' The leading empty entry lets the user clear the type. MakeParameters keeps only the
        ' first character, so "2 - ИМПОРТ" gives "2" and the empty entry gives no filter.
        cmbTYPE.Items.Add("")
        cmbTYPE.Items.Add("1 - ЭКСПОРТ")
        cmbTYPE.Items.Add("2 - ИМПОРТ")
        cmbTYPE.Items.Add("3 - УСЛУГИ РЕЗИДЕНТА")
        cmbTYPE.Items.Add("4 - УСЛУГИ НЕРЕЗИДЕНТА")
        cmbTYPE.SelectedIndex = -1

        cmbTYPE_99010.Items.Clear()
        ' Same pattern as cmbTYPE: "1 - ОСНОВНОЙ ДОЛГ" gives "1", and the empty entry gives no
        ' filter.
        cmbTYPE_99010.Items.Add("")
        cmbTYPE_99010.Items.Add("1 - ОСНОВНОЙ ДОЛГ")
        cmbTYPE_99010.Items.Add("2 - ПРОЦЕНТНЫЕ ПЛАТЕЖИ")
        cmbTYPE_99010.SelectedIndex = -1


    End Sub

    ''' <summary>
    ''' Nothing is written to the Shared fields unless Check passes, so a failed check leaves the
    ''' previous print's values in place.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Check() = True Then
            MakeParameters()
            If RadioBtnView.Checked = True Then
                ' For on-screen viewing a FrmReportViewer window is opened first.
                ' Print_OPLATA_OTCHET is then called through the class name, not through f.
                Dim f As New FrmReportViewer
                f.Text = "Список Платежей"
                f.Show()
                FrmReportViewer.Print_OPLATA_OTCHET(0)
            Else
                FrmReportViewer.Print_OPLATA_OTCHET(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets every field first, then fills them in a fixed order where later filters can overwrite
    ''' earlier ones. For example, resident A chosen with a contract whose RESIDENT_ID is B gives B,
    ''' and a selected cmbPS row then overwrites it with its own RESIDENT_ID.
    ''' </summary>
    Private Sub MakeParameters()
        RESIDENT_IDForRep = ""
        TYPE_DOGForRep = ""
        DOG_IDForRep = ""
        BANK_IDForRep = ""
        PS_IDForRep = ""
        DIRECTIONForRep = ""
        VALPForRep = ""
        KODOP_SForRep = ""
        KODOP_POForRep = ""
        TYPE_35ForRep = ""
        TYPE_99010ForRep = ""
        NPP_SForRep = ""
        NPP_POForRep = ""
        D_REFER_SForRep = ""
        D_REFER_POForRep = ""
        KODSForRep = ""
        KODS_IN_BANKForRep = ""
        FLAG_BANKForRep = "0"
        FLAG_PSForRep = "0"

        If cmbResidents.SelectedIndex > 0 Then
            ' Index minus one maps to the dataset row: SelectedIndex 3 reads row 2.
            RESIDENT_IDForRep = Trim(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"))
        End If
        If cmbKodContract.SelectedIndex > 0 Then
            ' The contract kind is the first character of the combo text.
            TYPE_DOGForRep = Mid(cmbKodContract.Text, 1, 1)
        End If
        If cmbDOGOVOR.SelectedIndex > 0 Then
            DOG_IDForRep = Trim(DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("DOG_ID"))
            RESIDENT_IDForRep = Trim(DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("RESIDENT_ID"))
            ' A specific contract already fixes its kind, so the kind filter is dropped when a
            ' contract is chosen.
            TYPE_DOGForRep = ""
        End If
        If cmbBanks.SelectedIndex > 0 Then
            BANK_IDForRep = Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID"))
        End If
        If cmbPS.SelectedIndex > 0 Then
            PS_IDForRep = Trim(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("PS_ID"))
            RESIDENT_IDForRep = Trim(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("RESIDENT_ID"))
        End If


        ' Any direction other than "< все >" is sent as its first character.
        If Not (cmbNaprav.Text.Trim = "< все >") Then
            DIRECTIONForRep = Mid(cmbNaprav.Text.Trim, 1, 1)
        End If
        If cmbKVALP.Text.Trim.Length <> 0 Then
            ' Sent as typed. Check has already required an exact match against the currency list.
            VALPForRep = cmbKVALP.Text.Trim
        End If
        If (Not (cmbKODOP_C.Text.Trim.Length = 0)) Then
            KODOP_SForRep = cmbKODOP_C.Text.Trim
        End If
        If (Not (cmbKODOP_PO.Text.Trim.Length = 0)) Then
            KODOP_POForRep = cmbKODOP_PO.Text.Trim
        End If
        If cmbTYPE.Text.Trim.Length <> 0 Then
            ' Only the leading digit of the type text is kept.
            TYPE_35ForRep = Mid(cmbTYPE.Text.Trim, 1, 1)
        End If
        If cmbTYPE_99010.Text.Trim.Length <> 0 Then
            TYPE_99010ForRep = Mid(cmbTYPE_99010.Text.Trim, 1, 1)
        End If

        ' Range ends are sent as trimmed text. Check has already confirmed that the start does not
        ' exceed the end when both are given.
        If (Not (txtNPP_C.Text.Trim.Length = 0)) Then
            NPP_SForRep = txtNPP_C.Text.Trim
        End If
        If (Not (txtNPP_PO.Text.Trim.Length = 0)) Then
            NPP_POForRep = txtNPP_PO.Text.Trim
        End If

        If (Not (txtDREF_C.Text.Trim.Length = 0)) Then
            D_REFER_SForRep = txtDREF_C.Text.Trim
        End If
        If (Not (txtDREF_PO.Text.Trim.Length = 0)) Then
            D_REFER_POForRep = txtDREF_PO.Text.Trim
        End If
        ' The country code is sent as typed. Check requires it to match the list exactly, but the
        ' IN_BANK code is checked only by its Validated handler.
        If (Not (Me.CmbCountry.Text.Trim.Length = 0)) Then
            KODSForRep = Me.CmbCountry.Text.Trim
        End If
        If (Not (cmbKODS_IN_BANK.Text.Trim.Length = 0)) Then
            KODS_IN_BANKForRep = cmbKODS_IN_BANK.Text.Trim
        End If
        ' With RadioBtnAnyBank checked, neither branch runs and the flag stays "0".
        If RadioBtnBankNotRF.Checked = True Then
            FLAG_BANKForRep = "2"
        ElseIf RadioBtnBankPS.Checked = True Then
            FLAG_BANKForRep = "1"
        End If

        ' With RadioBtnAll checked, neither branch runs and the flag stays "0".
        If Me.RadioBtnNoPS.Checked = True Then
            FLAG_PSForRep = "2"
        ElseIf Me.RadiobtnPS.Checked = True Then
            FLAG_PSForRep = "1"
        End If
    End Sub

    ''' <summary>
    ''' Returns False at the first failed rule, after a beep, a message and focus on the failing
    ''' control. It returns True only when every rule passes.
    ''' </summary>
    Private Function Check() As Boolean
        Dim i As Integer
        Check = False

        ' The resident combo normally shows "< все >", so this fails only when the user has erased
        ' its text.
        If cmbResidents.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Участник ВЭД.", MsgBoxStyle.Exclamation, Text)
            cmbResidents.Focus()
            Exit Function
        End If

        If (cmbKVALP.Text.Trim.Length <> 0) Then
            ' FindStringExact ignores case and returns -1 when no item matches, which is the
            ' rejection test used throughout.
            i = cmbKVALP.FindStringExact(cmbKVALP.Text.Trim)
            If i < 0 Then
                Beep()
                MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.Exclamation, Text)
                cmbKVALP.Focus()
                Exit Function
            End If
        End If

        If (cmbKODOP_C.Text.Trim.Length <> 0) Then
            i = cmbKODOP_C.FindStringExact(cmbKODOP_C.Text.Trim)
            If i < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.Exclamation, Text)
                cmbKODOP_C.Focus()
                Exit Function
            End If
        End If

        If (cmbKODOP_PO.Text.Trim.Length <> 0) Then
            i = cmbKODOP_PO.FindStringExact(cmbKODOP_PO.Text.Trim)
            If i < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.Exclamation, Text)
                cmbKODOP_PO.Focus()
                Exit Function
            End If
        End If
        ' The codes are compared as numbers, not strings: "200" against "90" is rejected, though
        ' as strings "200" sorts before "90".
        If (cmbKODOP_C.Text.Trim.Length <> 0) And (cmbKODOP_PO.Text.Trim.Length <> 0) Then
            If CInt(cmbKODOP_C.Text) > CInt(cmbKODOP_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон кодов вида валютной операции.", MsgBoxStyle.Exclamation, Text)
                cmbKODOP_C.Focus()
                Exit Function
            End If
        End If

        If (txtDREF_C.Text.Trim.Length <> 0) And (txtDREF_PO.Text.Trim.Length <> 0) Then
            ' The dates are compared through the values FormatDateForEqual returns, not the raw
            ' text.
            If FormatDateForEqual(txtDREF_C.Text) > FormatDateForEqual(txtDREF_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Text)
                txtDREF_C.Focus()
                Exit Function
            End If
        End If
        If (txtNPP_C.Text.Trim.Length <> 0) And (txtNPP_PO.Text.Trim.Length <> 0) Then
            ' Numeric comparison of the serial-number bounds. The text boxes are filtered by
            ' FiltrInputNumber as the user types.
            If CInt(txtNPP_C.Text) > CInt(txtNPP_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон № п/п.", MsgBoxStyle.Exclamation, Text)
                txtNPP_C.Focus()
                Exit Function
            End If
        End If

        ' Only the main country code is checked here; the IN_BANK country is not.
        If (Me.CmbCountry.Text.Trim.Length <> 0) Then
            i = Me.CmbCountry.FindStringExact(Trim(Me.CmbCountry.Text.Trim))
            If i < 0 Then
                Beep()
                MsgBox("Код страны отсутствует в справочнике.", MsgBoxStyle.Exclamation, Text)
                Me.CmbCountry.Focus()
                Exit Function
            End If
        End If

        Return True

    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A resident change rebuilds the contract list, which in turn rebuilds the cmbPS list.
    ''' </summary>
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Fill_DOGOVOR_For_Otchet()

    End Sub

    ''' <summary>
    ''' Rebuilds the contract list from the current resident and contract-kind choices. A resident
    ''' ID of 0 and the fixed default TYPE_DOG string are passed when the matching combo is at "&lt;
    ''' все &gt;".
    ''' </summary>
    Private Sub Fill_DOGOVOR_For_Otchet()
        Dim RESIDENT_ID As Integer = 0, Err23 As Integer, TYPE_DOG As String = "1234569Z"
        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        ' Setting index 0 after Clear raises cmbDOGOVOR_SelectedIndexChanged, so
        ' Fill_PS_For_Otchet runs every time this list is rebuilt.
        cmbDOGOVOR.SelectedIndex = 0
        ' With both filters at "< все >" no read is made and the list keeps only the "< все >"
        ' entry.
        If (cmbResidents.SelectedIndex > 0) Or (cmbKodContract.SelectedIndex > 0) Then
            If cmbResidents.SelectedIndex > 0 Then
                RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            End If
            If cmbKodContract.SelectedIndex > 0 Then
                TYPE_DOG = Mid(cmbKodContract.Text, 1, 1)
            End If
            Err23 = Read_DOGOVOR_For_Reports(cmbDOGOVOR, DS_DOG, RESIDENT_ID, 0, TYPE_DOG)
            If Err23 = 0 Then
                cmbDOGOVOR.SelectedIndex = 0
            Else
                ' On a read error the list is left fully empty with no selection, so
                ' MakeParameters adds no contract filter.
                cmbDOGOVOR.Items.Clear()
            End If
        End If

        ' The find button is useful only when there is at least one real contract beyond "< все
        ' >".
        If cmbDOGOVOR.Items.Count > 1 Then
            btnFindDOGOVOR.Enabled = True
        Else
            btnFindDOGOVOR.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the cmbPS list from resident, contract kind, contract and bank. Unlike the contract
    ''' list, its kind default is "0", and 0 stands for any resident, contract or bank.
    ''' </summary>
    Private Sub Fill_PS_For_Otchet()

        Dim RESIDENT_ID As Integer = 0, Err23 As Integer, TYPE_DOG As String = "0", DOG_ID As Integer = 0, BANK_ID As Integer = 0
        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0
        If (cmbResidents.SelectedIndex > 0) Or (cmbKodContract.SelectedIndex > 0) Or (cmbDOGOVOR.SelectedIndex > 0) Or (cmbBanks.SelectedIndex > 0) Then
            If cmbResidents.SelectedIndex > 0 Then
                RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            End If
            If cmbKodContract.SelectedIndex > 0 Then
                TYPE_DOG = Mid(cmbKodContract.Text, 1, 1)
            End If
            If cmbDOGOVOR.SelectedIndex > 0 Then
                DOG_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("DOG_ID")
                ' A chosen contract overrides the resident combo with the contract's own
                ' RESIDENT_ID, as MakeParameters also does.
                RESIDENT_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("RESIDENT_ID")
            End If
            If cmbBanks.SelectedIndex > 0 Then
                BANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID")
            End If

            Err23 = Read_PS_For_Otchet3(cmbPS, DS_PS, RESIDENT_ID, TYPE_DOG, DOG_ID, BANK_ID, 0)
            If Err23 = 0 Then
                cmbPS.SelectedIndex = 0
            Else
                ' A failed read empties the combo, which then disables the find button below.
                cmbPS.Items.Clear()
            End If
        End If

        If cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Shows the currency name for the selected code, or clears it when the lookup fails.
    ''' </summary>
    Private Sub cmbKVALP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKVALP.SelectedIndexChanged
        Dim NameV As String, Err1 As Integer
        Err1 = VALW_GetName(Trim(cmbKVALP.Text), NameV)
        If Err1 = 0 Then
            txtNameV.Text = NameV
        Else
            txtNameV.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Runs when the user leaves the field. An unknown typed code clears the name, shows a message
    ''' and returns focus; a blank code is accepted without a message.
    ''' </summary>
    Private Sub cmbKVALP_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKVALP.Validated
        Dim NameV As String, Err1 As Integer
        If cmbKVALP.Text.Trim.Length <> 0 Then
            Err1 = VALW_GetName(cmbKVALP.Text.Trim, NameV)
            If Err1 = 0 Then
                txtNameV.Text = NameV
            Else
                txtNameV.Text = ""
                MsgBox("Код валюты отсутствует в справочнике", MsgBoxStyle.Exclamation, Me.Text)
                cmbKVALP.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clearing the text by typing does not change the selected index, so the name is cleared here
    ''' instead.
    ''' </summary>
    Private Sub cmbKVALP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALP.LostFocus
        If cmbKVALP.Text.Trim.Length = 0 Then
            txtNameV.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Resets every filter to its load-time default. Setting cmbResidents and cmbKodContract to
    ''' index 0 rebuilds the contract list, and through it the cmbPS list.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        cmbResidents.SelectedIndex = 0
        cmbKodContract.SelectedIndex = 0
        cmbDOGOVOR.SelectedIndex = 0
        cmbBanks.SelectedIndex = 0
        cmbPS.SelectedIndex = 0
        cmbNaprav.SelectedIndex = 0
        cmbKVALP.Text = ""
        txtNameV.Text = ""
        txtNPP_C.Text = ""
        txtNPP_PO.Text = ""
        txtDREF_C.Text = ""
        txtDREF_PO.Text = ""
        ' These radio buttons, together with RadioBtnAnyBank below, are the choices for which
        ' MakeParameters leaves both flags at "0".
        RadioBtnView.Checked = True
        RadioBtnAll.Checked = True
        cmbKODOP_C.Text = ""
        cmbKODOP_PO.Text = ""
        RadioBtnAnyBank.Checked = True
        cmbTYPE.SelectedIndex = -1
        cmbTYPE_99010.SelectedIndex = -1
        CmbCountry.SelectedIndex = -1
        CmbNameCountry.SelectedIndex = -1
        cmbKODS_IN_BANK.SelectedIndex = -1
        cmbNameCountry_IN_BANK.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Filters typed input on each change so the later CInt in Check gets numeric text.
    ''' </summary>
    Private Sub txtNPP_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNPP_C.TextChanged
        FiltrInputNumber(txtNPP_C)
    End Sub

    Private Sub txtNPP_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNPP_PO.TextChanged
        FiltrInputNumber(txtNPP_PO)
    End Sub

    ''' <summary>
    ''' Filters typed date input on each change, and the LostFocus handler formats it on exit.
    ''' </summary>
    Private Sub txtDREF_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDREF_C.TextChanged
        FiltrInputDate(txtDREF_C)
    End Sub

    Private Sub txtDREF_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDREF_C.LostFocus
        FormatInputDate(txtDREF_C)
    End Sub

    Private Sub txtDREF_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDREF_PO.TextChanged
        FiltrInputDate(txtDREF_PO)
    End Sub

    Private Sub txtDREF_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDREF_PO.LostFocus
        FormatInputDate(txtDREF_PO)
    End Sub

    ''' <summary>
    ''' Repeats Check's operation-code lookup as soon as the user leaves cmbKODOP_C, instead of
    ''' waiting for print.
    ''' </summary>
    Private Sub cmbKODOP_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP_C.Validated
        Dim i As Integer

        If (cmbKODOP_C.Text.Trim.Length <> 0) Then
            i = cmbKODOP_C.FindStringExact(cmbKODOP_C.Text.Trim)
            If i < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.Exclamation, Text)
                cmbKODOP_C.Focus()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' The same lookup for the upper operation code.
    ''' </summary>
    Private Sub cmbKODOP_PO_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP_PO.Validated
        Dim i As Integer

        If (cmbKODOP_PO.Text.Trim.Length <> 0) Then
            i = cmbKODOP_PO.FindStringExact(cmbKODOP_PO.Text.Trim)
            If i < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.Exclamation, Text)
                cmbKODOP_PO.Focus()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the name combo on the same index as the code combo. Setting an unchanged index raises
    ''' no event, so the two handlers do not loop.
    ''' </summary>
    Private Sub CmbCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCountry.SelectedIndexChanged
        CmbNameCountry.SelectedIndex = CmbCountry.SelectedIndex
    End Sub

    ''' <summary>
    ''' Selects the exact match for the typed code. With no match the index becomes -1, and the user
    ''' gets an error, focus back and a cleared name.
    ''' </summary>
    Private Sub CmbCountry_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCountry.Validated
        If CmbCountry.Text.Trim.Length <> 0 Then

            CmbCountry.SelectedIndex = CmbCountry.FindStringExact(CmbCountry.Text.Trim)
            If CmbCountry.SelectedIndex < 0 Then
                MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                CmbCountry.Focus()
                CmbNameCountry.SelectedIndex = -1
            End If
        Else
            CmbNameCountry.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the name selection back onto the code combo.
    ''' </summary>
    Private Sub CmbNameCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbNameCountry.SelectedIndexChanged
        CmbCountry.SelectedIndex = CmbNameCountry.SelectedIndex
    End Sub
    Private Sub cmbKODOP_C_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP_C.SelectedIndexChanged
    End Sub

    Private Sub cmbKODOP_PO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP_PO.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Turns typed text into the matching item's selection, or -1 when there is no exact match.
    ''' </summary>
    Private Sub cmbKODOP_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP_C.LostFocus
        If (cmbKODOP_C.Text.Trim.Length <> 0) Then
            cmbKODOP_C.SelectedIndex = cmbKODOP_C.FindStringExact(cmbKODOP_C.Text.Trim)
        End If
    End Sub
    ''' <summary>
    ''' Clears any tooltip on the lower code combo whenever its text changes.
    ''' </summary>
    Private Sub cmbKODOP_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP_C.TextChanged
        ToolTipKODOP.SetToolTip(Me.cmbKODOP_C, "")
    End Sub
    Private Sub cmbKODOP_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP_PO.LostFocus
        If (cmbKODOP_PO.Text.Trim.Length <> 0) Then
            cmbKODOP_PO.SelectedIndex = cmbKODOP_PO.FindStringExact(cmbKODOP_PO.Text.Trim)
        End If
    End Sub

    ''' <summary>
    ''' Clears any tooltip on the upper code combo whenever its text changes.
    ''' </summary>
    Private Sub cmbKODOP_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP_PO.TextChanged
        ToolTipKODOP.SetToolTip(Me.cmbKODOP_PO, "")
    End Sub

    ''' <summary>
    ''' Swallows Enter characters that reach the form's KeyPress, so Enter is used only for the
    ''' field-to-field moves below.
    ''' </summary>
    Private Sub FrmOTCHET_OPLATA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        If e.KeyChar = CStr(vbCr) Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Enter moves focus between fields. Residents, contract, bank and cmbPS jump to fixed targets,
    ''' most others go to the next control in tab order, and the view/print buttons wrap back to the
    ''' resident combo.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbKodContract.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Enter on cmbPS goes straight to the direction combo.
    ''' </summary>
    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbNaprav.Focus()
        End If
    End Sub

    ''' <summary>
    ''' From here on, Enter moves to the next tab stop, including nested controls and wrapping at
    ''' the end.
    ''' </summary>
    Private Sub cmbNaprav_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNaprav.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbKVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtNameV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNameV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbKODOP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOP_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbKODOP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOP_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtNPP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNPP_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtNPP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNPP_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtDREF_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDREF_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtDREF_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDREF_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub CmbCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbCountry.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub CmbNameCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbNameCountry.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnAll.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnNoPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnNoPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter on the output choice wraps focus to the first filter.
    ''' </summary>
    Private Sub RadioBtnView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnView.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    Private Sub RadioBtnPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrint.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the search helper for the resident combo.
    ''' </summary>
    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        FindInCmb(cmbResidents, True)
    End Sub

    ''' <summary>
    ''' Opens the search helper for the cmbPS combo; its button is enabled only when that list holds
    ''' real entries.
    ''' </summary>
    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        FindInCmb(cmbPS, False)
    End Sub

    ''' <summary>
    ''' The IN_BANK code and name combos mirror each other's index, like the main country pair.
    ''' </summary>
    Private Sub cmbNameCountry_IN_BANK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameCountry_IN_BANK.SelectedIndexChanged
        cmbKODS_IN_BANK.SelectedIndex = cmbNameCountry_IN_BANK.SelectedIndex
    End Sub

    Private Sub cmbKODS_IN_BANK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.SelectedIndexChanged
        cmbNameCountry_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.SelectedIndex
    End Sub

    ''' <summary>
    ''' Same exact-match check as CmbCountry_Validated, applied to the IN_BANK country code.
    ''' </summary>
    Private Sub cmbKODS_IN_BANK_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.Validated
        If cmbKODS_IN_BANK.Text.Trim.Length <> 0 Then
            cmbKODS_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.FindStringExact(cmbKODS_IN_BANK.Text.Trim)
            If cmbKODS_IN_BANK.SelectedIndex < 0 Then
                MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                cmbKODS_IN_BANK.Focus()
                cmbNameCountry_IN_BANK.SelectedIndex = -1
            End If
        Else
            cmbNameCountry_IN_BANK.SelectedIndex = -1
        End If
    End Sub


    Private Sub cmbNameCountry_IN_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameCountry_IN_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbKODS_IN_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODS_IN_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbTYPE_99010_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE_99010.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If

    End Sub

    Private Sub RadioBtnAnyBank_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnAnyBank.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnBankNotRF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnBankNotRF.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnBankPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnBankPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' A bank change rebuilds the cmbPS list, because the bank is one of its filters.
    ''' </summary>
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        Fill_PS_For_Otchet()
    End Sub

    ''' <summary>
    ''' A contract-kind change rebuilds the contract list and, through its index reset, the cmbPS
    ''' list.
    ''' </summary>
    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        Fill_DOGOVOR_For_Otchet()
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
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter on the contract combo goes straight to the bank combo.
    ''' </summary>
    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDOGOVOR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbBanks.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A contract change rebuilds the cmbPS list for that contract.
    ''' </summary>
    Private Sub cmbDOGOVOR_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDOGOVOR.SelectedIndexChanged
        Fill_PS_For_Otchet()
    End Sub

    ''' <summary>
    ''' Opens the search helper for the bank combo.
    ''' </summary>
    Private Sub btnFindBanks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBanks.Click
        FindInCmb(cmbBanks, False)
    End Sub

End Class
End Namespace
