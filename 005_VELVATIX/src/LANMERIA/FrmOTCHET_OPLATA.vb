' Collects the filter settings for a payments report, checks them and passes them on to
' FrmReportViewer. Load fills the combo boxes from lookup routines. The resident and PS combos
' start with a "< все >" item, so a selected index minus one addresses the matching DataSet row.
' Choosing a resident reloads the PS list, and each country code combo and its name combo keep the
' same SelectedIndex. On print, Check must pass first; MakeParameters then writes every filter
' into the Shared ...ForRep fields, and only after that is Print_OPLATA_OTCHET called.
Namespace LANMERIA
Public Class FrmOTCHET_OPLATA

    ''' <summary>
    ''' Filled by Read_Residents during Load; row i matches combo item i + 1 because item 0 is "&lt;
    ''' все &gt;".
    ''' </summary>
    Private DS_Residents As New DataSet
    ''' <summary>
    ''' Refilled by Read_PS_For_Otchet each time a resident with a positive RESIDENT_ID is chosen;
    ''' it is offset from cmbPS by one, like DS_Residents.
    ''' </summary>
    Private DS_PS As New DataSet
    ''' <summary>
    ''' Both operation-code combos are filled with this one DataSet, and the tooltip handlers look
    ''' up NAMEOP by the combo item index, so item order and row order must agree.
    ''' </summary>
    Private DS_KODOP As New DataSet
  
    ''' <summary>
    ''' Report filter values. Because they are Shared, they can be read through the class name
    ''' without a form instance, and they keep their values between openings of the form.
    ''' MakeParameters resets and refills all of them before each report call. An empty string
    ''' leaves that filter unset.
    ''' </summary>
    Public Shared RESIDENT_IDForRep As String = ""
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
    ''' Both flags default to "0", which is the value kept when neither of their specific radio
    ''' buttons is checked.
    ''' </summary>
    Public Shared FLAG_BANKForRep As String = "0"
    Public Shared FLAG_PSForRep As String = "0"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Any non-zero result from a lookup routine counts as failure. A failure on residents,
    ''' currencies or either operation-code list ends loading and leaves every later combo unfilled.
    ''' A country failure only skips clearing the country selection.
    ''' </summary>
    Private Sub FrmOTCHET_OPLATA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        Dim ResultCode As Integer
       
        '----------------------------- участники ВЭД
        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        ResultCode = Read_Residents(cmbResidents, DS_Residents)
        If ResultCode <> 0 Then
            cmbResidents.Items.Clear()
            Exit Sub
        Else
            ' Setting index 0 raises cmbResidents_SelectedIndexChanged, whose index-0 branch also
            ' resets the PS list to the single "< все >" entry.
            cmbResidents.SelectedIndex = 0
        End If

        '----------------------------- ПС
        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0

        '----------------------------- вид перевода
        cmbNaprav.SelectedIndex = 0

        '----------------------------- коды валют
        cmbKVALP.Items.Clear()
        ResultCode = VALWRead(cmbKVALP)
        If ResultCode <> 0 Then
            Exit Sub
        End If
        ' Index -1 leaves the currency blank, and MakeParameters reads a blank currency as no
        ' currency filter.
        cmbKVALP.SelectedIndex = -1

        '----------------------------- вид операции с (с)
        cmbKODOP_C.Items.Clear()
        ResultCode = Read_VIDOP_DS(cmbKODOP_C, DS_KODOP)
        If ResultCode <> 0 Then
            cmbKODOP_C.Items.Clear()
            Exit Sub
        Else
            ' No operation code is preselected, so the code range starts open at both ends.
            cmbKODOP_C.SelectedIndex = -1
        End If

        '----------------------------- вид операции по (по)
        cmbKODOP_PO.Items.Clear()
        ResultCode = Read_VIDOP_DS(cmbKODOP_PO, DS_KODOP)
        If ResultCode <> 0 Then
            cmbKODOP_PO.Items.Clear()
            Exit Sub
        Else
            cmbKODOP_PO.SelectedIndex = -1
        End If

        '----------------------------- Страна-отправитель/получатель
        CmbCountry.Items.Clear()
        CmbNameCountry.Items.Clear()
        ResultCode = CountryRead(CmbNameCountry, CmbCountry)
        If ResultCode = 0 Then
            CmbCountry.SelectedIndex = -1
            CmbNameCountry.SelectedIndex = -1
        End If

        '----------------------------------------------------- Страна-банка нерезидента
        For I = 0 To CmbCountry.Items.Count - 1
            cmbKODS_IN_BANK.Items.Add(CmbCountry.Items.Item(I))
            cmbNameCountry_IN_BANK.Items.Add(CmbNameCountry.Items.Item(I))
        Next

        '----------------------------- Детализация для кодов 35010 и 35020
        cmbTYPE.Items.Clear()
        ' The empty first item lets the user choose no detail. Otherwise MakeParameters keeps only
        ' the first character of the text, so "2 - ИМПОРТ" gives "2".
        cmbTYPE.Items.Add("")
        cmbTYPE.Items.Add("1 - ЭКСПОРТ")
        cmbTYPE.Items.Add("2 - ИМПОРТ")
        cmbTYPE.Items.Add("3 - УСЛУГИ РЕЗИДЕНТА")
        cmbTYPE.Items.Add("4 - УСЛУГИ НЕРЕЗИДЕНТА")
        cmbTYPE.SelectedIndex = -1

        '----------------------------- Детализация для кода 99010
        cmbTYPE_99010.Items.Clear()
        ' This uses the same scheme as cmbTYPE: blank means unset, otherwise the leading digit is
        ' kept, so "1 - ОСНОВНОЙ ДОЛГ" gives "1".
        cmbTYPE_99010.Items.Add("")
        cmbTYPE_99010.Items.Add("1 - ОСНОВНОЙ ДОЛГ")
        cmbTYPE_99010.Items.Add("2 - ПРОЦЕНТНЫЕ ПЛАТЕЖИ")
        cmbTYPE_99010.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' The order of steps matters. Check must succeed, and MakeParameters must run before
    ''' Print_OPLATA_OTCHET so that the Shared fields hold this form's current choices. In view mode
    ''' a new FrmReportViewer is shown and the call gets 0; otherwise the call gets 1 and no viewer
    ''' form is created here.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Check() <> True Then Exit Sub
        MakeParameters()

        If RadioBtnView.Checked Then
            Dim NewREPForm As New FrmReportViewer
            NewREPForm.Text = "Список Платежей"
            NewREPForm.Show()
            FrmReportViewer.Print_OPLATA_OTCHET(0)
        Else
            FrmReportViewer.Print_OPLATA_OTCHET(1)
        End If
    End Sub

    ''' <summary>
    ''' Every field is reset first, because the Shared fields keep values from an earlier run.
    ''' Without the reset, an old value would remain whenever the matching control is now blank.
    ''' </summary>
    Private Sub MakeParameters()
        RESIDENT_IDForRep = ""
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

        '------------------------ Участник ВЭД
        If cmbResidents.SelectedIndex > 0 Then
            ' SelectedIndex - 1 skips the "< все >" item; for example, selecting item 3 reads row
            ' 2 of DS_Residents.
            RESIDENT_IDForRep = Trim(CStr(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")))
        End If

        '------------------------ Номер ПС
        If cmbPS.SelectedIndex > 0 Then
            ' DS_PS rows line up with the cmbPS items that follow the leading "< все >" entry, as
            ' filled for the current resident.
            PS_IDForRep = Trim(CStr(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("PS_ID")))
        End If

        '------------------------ Направление платежа
        If cmbNaprav.Text.Trim <> "< все >" Then
            ' Keeps only the first character of the direction text; the "< все >" entry leaves
            ' this filter empty.
            DIRECTIONForRep = Mid(cmbNaprav.Text.Trim, 1, 1)
        End If

        '------------------------ Код валюты платежа
        If cmbKVALP.Text.Trim.Length <> 0 Then
            ' Currency and operation codes are passed as typed text; Check has already confirmed
            ' that each non-empty one exactly matches a list item.
            VALPForRep = cmbKVALP.Text.Trim
        End If

        '------------------------ Код вида валютной операции с по 
        If cmbKODOP_C.Text.Trim.Length <> 0 Then
            KODOP_SForRep = cmbKODOP_C.Text.Trim
        End If
        If cmbKODOP_PO.Text.Trim.Length <> 0 Then
            KODOP_POForRep = cmbKODOP_PO.Text.Trim
        End If

        '------------------------ Детализация для кодов 35010 и 35020
        If cmbTYPE.Text.Trim.Length <> 0 Then
            TYPE_35ForRep = Mid(cmbTYPE.Text.Trim, 1, 1)
        End If

        '------------------------ Детализация для кода 99010
        If cmbTYPE_99010.Text.Trim.Length <> 0 Then
            TYPE_99010ForRep = Mid(cmbTYPE_99010.Text.Trim, 1, 1)
        End If

        '------------------------ Номер п/п с по
        If txtNPP_C.Text.Trim.Length <> 0 Then
            NPP_SForRep = txtNPP_C.Text.Trim
        End If
        If txtNPP_PO.Text.Trim.Length <> 0 Then
            NPP_POForRep = txtNPP_PO.Text.Trim
        End If

        '------------------------ Дата платежа с по 
        If txtDREF_C.Text.Trim.Length <> 0 Then
            D_REFER_SForRep = txtDREF_C.Text.Trim
        End If
        If txtDREF_PO.Text.Trim.Length <> 0 Then
            D_REFER_POForRep = txtDREF_PO.Text.Trim
        End If

        '------------------------ Страна-отправитель/получатель
        If CmbCountry.Text.Trim.Length <> 0 Then
            ' Only the code combos are read here; the name combos just mirror their selection.
            KODSForRep = CmbCountry.Text.Trim
        End If

        '------------------------ Страна банка
        If cmbKODS_IN_BANK.Text.Trim.Length <> 0 Then
            KODS_IN_BANKForRep = cmbKODS_IN_BANK.Text.Trim
        End If

        '------------------------ Проведение расчётов через счета
        If RadioBtnBankNotRF.Checked Then
            FLAG_BANKForRep = "2"
        ElseIf RadioBtnBankPS.Checked Then
            FLAG_BANKForRep = "1"
        End If

        '------------------------- Ссылка на ПС
        If RadioBtnNoPS.Checked Then
            FLAG_PSForRep = "2"
        ElseIf RadiobtnPS.Checked Then
            FLAG_PSForRep = "1"
        End If

    End Sub

    ''' <summary>
    ''' Returns True only when every test passes. Each failing test beeps, shows a message, moves
    ''' focus to the offending control and exits with the False set at the start. Tests run in
    ''' screen order, so only the first problem is reported.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        Dim idx As Integer

        ' Only an empty resident text is rejected here; the "< все >" item counts as a valid
        ' choice.
        If cmbResidents.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Участник ВЭД.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbResidents.Focus() : Exit Function
        End If

        '------------------------------------------------ Код валюты платежа
        If cmbKVALP.Text.Trim.Length <> 0 Then
            ' FindStringExact accepts the text only if it equals a list item, so a partial code
            ' typed into the editable combo is refused.
            idx = cmbKVALP.FindStringExact(cmbKVALP.Text.Trim)
            If idx < 0 Then
                Beep()
                MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                cmbKVALP.Focus() : Exit Function
            End If
        End If

        '------------------------------------------------ Код вида валютной операции (c) по
        If cmbKODOP_C.Text.Trim.Length <> 0 Then
            idx = cmbKODOP_C.FindStringExact(cmbKODOP_C.Text.Trim)
            If idx < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                cmbKODOP_C.Focus() : Exit Function
            End If
        End If
        If cmbKODOP_PO.Text.Trim.Length <> 0 Then
            idx = cmbKODOP_PO.FindStringExact(cmbKODOP_PO.Text.Trim)
            If idx < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                cmbKODOP_PO.Focus() : Exit Function
            End If
        End If
        ' The range is compared as integers, not as strings. A range from "9" to "10" passes
        ' because 9 < 10, even though "9" sorts after "10" as text.
        If cmbKODOP_C.Text.Trim.Length <> 0 And cmbKODOP_PO.Text.Trim.Length <> 0 Then
            If CInt(cmbKODOP_C.Text) > CInt(cmbKODOP_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон кодов вида валютной операции.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                cmbKODOP_C.Focus() : Exit Function
            End If
        End If

        '----------------------------------------------------------------------- Дата платежа  С - ПО
        If txtDREF_C.Text.Trim.Length <> 0 And txtDREF_PO.Text.Trim.Length <> 0 Then
            ' Dates are compared through FormatDateForEqual rather than as raw text. The test runs
            ' only when both ends are filled, so a single bound is allowed.
            If FormatDateForEqual(txtDREF_C.Text) > FormatDateForEqual(txtDREF_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                txtDREF_C.Focus() : Exit Function
            End If
        End If

        '----------------------------------------------------------------------- Номер п/п  С - ПО
        If txtNPP_C.Text.Trim.Length <> 0 And txtNPP_PO.Text.Trim.Length <> 0 Then
            ' This is also a numeric comparison: a range from 15 to 120 is accepted, and a range
            ' from 120 to 15 is refused.
            If CInt(txtNPP_C.Text) > CInt(txtNPP_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон № п/п.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                txtNPP_C.Focus() : Exit Function
            End If
        End If

        '------------------------------------------------ Страна-отправитель/получатель
        If CmbCountry.Text.Trim.Length <> 0 Then
            ' Only the sender/recipient country is checked here; the bank country is checked only
            ' by its own Validated handler.
            idx = CmbCountry.FindStringExact(Trim(CmbCountry.Text.Trim))
            If idx < 0 Then
                Beep()
                MsgBox("Код страны отсутствует в справочнике.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                CmbCountry.Focus() : Exit Function
            End If
        End If

        Check = True
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the PS list for the chosen resident. On success the list holds "&lt; все &gt;"
    ''' followed by what Read_PS_For_Otchet adds, and btnFindPS is enabled only if more than that
    ''' one item is present.
    ''' </summary>
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Dim ResultCode As Integer

        If cmbResidents.SelectedIndex > 0 Then
            cmbPS.Items.Clear()
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0
            ' A RESIDENT_ID of zero or less clears the list completely, including "< все >", and
            ' returns before btnFindPS is updated.
            If CInt(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")) > 0 Then
                ResultCode = Read_PS_For_Otchet(cmbPS, DS_PS, CInt(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")))
            Else
                cmbPS.Items.Clear()
                Exit Sub
            End If
            If ResultCode = 0 Then
                cmbPS.SelectedIndex = 0
            Else
                cmbPS.Items.Clear()
            End If
        Else
            ' Index 0 ("< все >") means no resident filter, so only the "< все >" PS entry is
            ' offered.
            cmbPS.Items.Clear()
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0
        End If
        If cmbPS.Items.Count > 1 Then
            Me.btnFindPS.Enabled = True
        Else
            Me.btnFindPS.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shows the currency name for the selected code; any non-zero result from VALW_GetName blanks
    ''' the name instead.
    ''' </summary>
    Private Sub cmbKVALP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKVALP.SelectedIndexChanged
        Dim ResultCode As Integer
        Dim NameV As String = ""

        ResultCode = VALW_GetName(Trim(cmbKVALP.Text), NameV)
        If ResultCode = 0 Then
            txtNameV.Text = NameV
        Else
            txtNameV.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Runs after the user leaves the combo: an unknown code blanks the name, shows a warning and
    ''' returns focus to the combo. Empty text is skipped here and handled by cmbKVALP_LostFocus.
    ''' </summary>
    Private Sub cmbKVALP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALP.Validated

        If cmbKVALP.Text.Trim.Length = 0 Then Exit Sub

        Dim ResultCode As Integer
        Dim NameV As String = ""
        ResultCode = VALW_GetName(cmbKVALP.Text.Trim, NameV)
        If ResultCode = 0 Then
            txtNameV.Text = NameV
        Else
            txtNameV.Text = ""
            MsgBox("Код валюты отсутствует в справочнике", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbKVALP.Focus()
        End If
    End Sub

    Private Sub cmbKVALP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALP.LostFocus
        If cmbKVALP.Text.Trim.Length = 0 Then
            txtNameV.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Setting cmbResidents to index 0 raises its SelectedIndexChanged handler, which also cuts the
    ''' PS list down to "&lt; все &gt;" before cmbPS is set to 0.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        cmbResidents.SelectedIndex = 0
        cmbPS.SelectedIndex = 0
        cmbNaprav.SelectedIndex = 0

        cmbKVALP.Text = ""
        txtNameV.Text = ""
        txtNPP_C.Text = ""
        txtNPP_PO.Text = ""
        txtDREF_C.Text = ""
        txtDREF_PO.Text = ""

        RadioBtnView.Checked = True
        RadioBtnAll.Checked = True
        cmbKODOP_C.Text = ""
        cmbKODOP_PO.Text = ""
        RadioBtnAnyBank.Checked = True
        cmbTYPE.SelectedIndex = -1
        cmbTYPE_99010.SelectedIndex = -1

        ' Index -1 on each code and name combo clears the selection; each partner combo also
        ' follows through the SelectedIndexChanged handlers.
        CmbCountry.SelectedIndex = -1
        CmbNameCountry.SelectedIndex = -1
        cmbKODS_IN_BANK.SelectedIndex = -1
        cmbNameCountry_IN_BANK.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Each number box is passed to FiltrInputNumber on every text change. The date boxes below go
    ''' through FiltrInputDate while the user types and through FormatInputDate when they lose
    ''' focus.
    ''' </summary>
    Private Sub txtNPP_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNPP_C.TextChanged
        FiltrInputNumber(txtNPP_C)
    End Sub

    Private Sub txtNPP_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNPP_PO.TextChanged
        FiltrInputNumber(txtNPP_PO)
    End Sub

    Private Sub txtDREF_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDREF_C.TextChanged
        FiltrInputDate(txtDREF_C)
    End Sub

    Private Sub txtDREF_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDREF_C.LostFocus
        FormatInputDate(txtDREF_C)
    End Sub

    Private Sub txtDREF_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDREF_PO.TextChanged
        FiltrInputDate(txtDREF_PO)
    End Sub

    Private Sub txtDREF_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDREF_PO.LostFocus
        FormatInputDate(txtDREF_PO)
    End Sub

    ''' <summary>
    ''' Despite its name, this handles only cmbKODOP_C. It repeats Check's list-membership test as
    ''' soon as the user leaves the combo.
    ''' </summary>
    Private Sub cmbKODOP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP_C.Validated
        Dim idx As Integer

        If cmbKODOP_C.Text.Trim.Length <> 0 Then
            idx = cmbKODOP_C.FindStringExact(cmbKODOP_C.Text.Trim)
            If idx < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                cmbKODOP_C.Focus()
                Exit Sub
            End If
        End If

    End Sub

    Private Sub cmbKODOP_PO_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP_PO.Validated
        Dim idx As Integer

        If cmbKODOP_PO.Text.Trim.Length <> 0 Then
            idx = cmbKODOP_PO.FindStringExact(cmbKODOP_PO.Text.Trim)
            If idx < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
                cmbKODOP_PO.Focus()
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' The code and name combos copy each other's index. The exchange stops after one round,
    ''' because assigning the index already in place raises no further change event.
    ''' </summary>
    Private Sub CmbCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCountry.SelectedIndexChanged
        CmbNameCountry.SelectedIndex = CmbCountry.SelectedIndex
    End Sub

    ''' <summary>
    ''' FindStringExact returns -1 for text that is not in the list, so an unknown code deselects
    ''' the combo, shows an error, keeps focus and clears the name combo. Empty text just clears the
    ''' name combo.
    ''' </summary>
    Private Sub CmbCountry_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCountry.Validated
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

    Private Sub CmbNameCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbNameCountry.SelectedIndexChanged
        CmbCountry.SelectedIndex = CmbNameCountry.SelectedIndex
    End Sub

    ''' <summary>
    ''' Shows the NAMEOP of the matching DS_KODOP row as the tooltip. The row is taken by the combo
    ''' item index, so combo items and table rows must be in the same order. The tooltip is switched
    ''' off while its text is replaced and then switched back on.
    ''' </summary>
    Private Sub cmbKODOP_C_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP_C.SelectedIndexChanged
        Dim idx As Integer
        idx = cmbKODOP_C.FindStringExact(cmbKODOP_C.Text.Trim)
        If idx >= 0 Then
            ToolTipKODOP.Active = False
            ToolTipKODOP.SetToolTip(cmbKODOP_C, CStr(DS_KODOP.Tables(0).Rows(idx).Item("NAMEOP")))
            ToolTipKODOP.Active = True
        Else
            ToolTipKODOP.SetToolTip(cmbKODOP_C, "")
        End If
    End Sub

    Private Sub cmbKODOP_PO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP_PO.SelectedIndexChanged
        Dim idx As Integer
        idx = cmbKODOP_PO.FindStringExact(cmbKODOP_PO.Text.Trim)
        If idx >= 0 Then
            ToolTipKODOP.Active = False
            ToolTipKODOP.SetToolTip(cmbKODOP_PO, CStr(DS_KODOP.Tables(0).Rows(idx).Item("NAMEOP")))
            ToolTipKODOP.Active = True
        Else
            ToolTipKODOP.SetToolTip(cmbKODOP_PO, "")
        End If
    End Sub

    ''' <summary>
    ''' Turning typed text into a selection raises SelectedIndexChanged, which sets the tooltip;
    ''' unmatched text gives index -1 and an empty tooltip.
    ''' </summary>
    Private Sub cmbKODOP_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP_C.LostFocus
        If cmbKODOP_C.Text.Trim.Length <> 0 Then
            cmbKODOP_C.SelectedIndex = cmbKODOP_C.FindStringExact(cmbKODOP_C.Text.Trim)
        End If
    End Sub

    ''' <summary>
    ''' Typing clears the description, so the tooltip does not go on showing the name of a previous
    ''' code.
    ''' </summary>
    Private Sub cmbKODOP_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP_C.TextChanged
        ToolTipKODOP.SetToolTip(cmbKODOP_C, "")
    End Sub

    Private Sub cmbKODOP_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP_PO.LostFocus
        If cmbKODOP_PO.Text.Trim.Length <> 0 Then
            cmbKODOP_PO.SelectedIndex = cmbKODOP_PO.FindStringExact(cmbKODOP_PO.Text.Trim)
        End If
    End Sub

    Private Sub cmbKODOP_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP_PO.TextChanged
        ToolTipKODOP.SetToolTip(cmbKODOP_PO, "")
    End Sub

    ''' <summary>
    ''' Marks the Enter character as handled at form level; moving between fields on Enter is done
    ''' by the KeyDown handlers below.
    ''' </summary>
    Private Sub FrmOTCHET_OPLATA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If CStr(e.KeyChar) = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter follows a fixed order from resident to PS to direction, and after that moves on by tab
    ''' order.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.cmbPS.Focus()
        End If
    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.cmbNaprav.Focus()
        End If
    End Sub

    Private Sub cmbNaprav_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNaprav.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' The SelectNextControl arguments mean: move forward, use tab stops only, include
            ' nested controls, and wrap around at the end.
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbKVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtNameV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNameV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbKODOP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOP_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbKODOP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOP_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtNPP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNPP_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtNPP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNPP_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtDREF_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDREF_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtDREF_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDREF_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub CmbCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbCountry.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub CmbNameCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbNameCountry.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnAll.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnNoPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnNoPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' From either output radio button, Enter returns focus to the resident combo, which closes the
    ''' Enter loop.
    ''' </summary>
    Private Sub RadioBtnView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnView.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.cmbResidents.Focus()
        End If
    End Sub

    Private Sub RadioBtnPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrint.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.cmbResidents.Focus()
        End If
    End Sub

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        FindInCmb(cmbResidents, True)
    End Sub

    ''' <summary>
    ''' btnFindPS is enabled only while cmbPS holds more than "&lt; все &gt;", as set in
    ''' cmbResidents_SelectedIndexChanged.
    ''' </summary>
    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        FindInCmb(cmbPS, False)
    End Sub

    ''' <summary>
    ''' The bank-country code and name combos are kept in step by index, just like the
    ''' sender/recipient pair; this works because Load copied both lists in the same order.
    ''' </summary>
    Private Sub cmbNameCountry_IN_BANK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameCountry_IN_BANK.SelectedIndexChanged
        cmbKODS_IN_BANK.SelectedIndex = cmbNameCountry_IN_BANK.SelectedIndex
    End Sub

    Private Sub cmbKODS_IN_BANK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.SelectedIndexChanged
        cmbNameCountry_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.SelectedIndex
    End Sub

    ''' <summary>
    ''' Applies the same rule as CmbCountry_Validated to the bank country: unknown text deselects
    ''' the combo, shows an error, keeps focus and clears the name combo.
    ''' </summary>
    Private Sub cmbKODS_IN_BANK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.Validated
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
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbKODS_IN_BANK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODS_IN_BANK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbTYPE_99010_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE_99010.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnAnyBank_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnAnyBank.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnBankNotRF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnBankNotRF.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnBankPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnBankPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(DirectCast(sender, Control), True, True, True, True)
        End If
    End Sub

End Class
End Namespace
