' Collects filter criteria for a payments list report and publishes them in public shared string
' fields before calling FrmReportViewer.Print_OPLATA_OTCHET_2. On load the lookup combos are
' filled through VK reader calls, most of them headed by a "< все >" item at index 0, so combo
' index i maps to DataSet row i - 1. Picking a resident or a contract type reloads the contract
' list, and picking a contract or a bank reloads the PS list, which gives a cascade of dependent
' combos. On print, Check validates the typed codes and ranges first, and MakeParameters then
' rebuilds every shared field from the current control state. Enter is intercepted on most inputs
' to move focus, either to a fixed next control or along the tab order.
Namespace VELVATIX
''' <summary>
''' The shared ...ForRep fields belong to the type, not to any one form, so their values outlive a
''' form instance. MakeParameters therefore resets all of them before each print.
''' </summary>
Public Class FrmOTСHET_OPLATA_2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent runs after base construction, so the designer-built controls exist
    ''' before the Load handler fills them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Обьявление переменных"

    ''' <summary>
    ''' Filled by VK.Read_Residents in parallel with cmbResidents. MakeParameters and both fill
    ''' routines read row SelectedIndex - 1, relying on the placeholder being the only extra item.
    ''' </summary>
    Dim DS_Residents As New DataSet
    ''' <summary>
    ''' Filled by VK.Read_DOGOVOR_For_Reports each time the contract list is reloaded. Its DOG_ID
    ''' and RESIDENT_ID columns are read at the selected index minus one.
    ''' </summary>
    Dim DS_DOG As New DataSet
    ''' <summary>
    ''' Rows line up with cmbBanks after its placeholder. The BANK_ID column feeds both the PS
    ''' reload and the report parameters.
    ''' </summary>
    Dim DS_Banks As New DataSet
    ''' <summary>
    ''' Refilled with cmbPS by VK.Read_PS_For_Otchet3. Its PS_ID and RESIDENT_ID columns are read at
    ''' the selected index minus one.
    ''' </summary>
    Dim DS_PS As New DataSet
    ''' <summary>
    ''' Passed to both operation-code reads in Load. Nothing in this form reads its rows afterwards.
    ''' </summary>
    Dim DS_KODOP As New DataSet

    ''' <summary>
    ''' Every parameter is a string, and an empty value stands for "no filter on this field". Each
    ''' print assigns them only from controls whose selection or text is non-empty.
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
    Public Shared D_REFER_SForRep As String = ""
    Public Shared D_REFER_POForRep As String = ""
    Public Shared KODSForRep As String = ""
    Public Shared KODS_IN_BANKForRep As String = ""
    ''' <summary>
    ''' Bank radio choice: "1" for RadioBtnBankPS, "2" for RadioBtnBankNotRF, and "0" for any other
    ''' choice.
    ''' </summary>
    Public Shared FLAG_BANKForRep As String = "0"
    ''' <summary>
    ''' PS radio choice: "1" for RadiobtnPS, "2" for RadioBtnNoPS, and "0" for any other choice.
    ''' </summary>
    Public Shared FLAG_PSForRep As String = "0"

#End Region 'Обьявление переменных
 
#Region "Открытие и закрытие академии "

    ''' <summary>
    ''' Fills the combos in a fixed chain. A failed read of residents, banks, currencies or either
    ''' operation-code list exits Load and leaves every later combo unfilled. Failures in the
    ''' contract-type and country reads only skip the selection step and let Load continue.
    ''' </summary>
    Private Sub FrmOTHET_OPLATA_2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim error_ As Integer
        Dim iz As Integer

        'Очищаю комбо Участник ВЭД

        cmbResidents.Items.Clear()
        ' The placeholder sits at index 0. This is why "no filter" is tested as SelectedIndex > 0
        ' everywhere, and why DataSet rows are offset by one.
        cmbResidents.Items.Add("< все >")

        'Включаем участников ВЭД
        DS_Residents.Clear()


        ' VK calls report success as 0. A nonzero result here also removes the placeholder, so
        ' cmbResidents ends up empty.
        error_ = VK.Read_Residents(cmbResidents, DS_Residents)
        If error_ <> 0 Then
            cmbResidents.Items.Clear()
            Exit Sub
        Else
            ' Selecting index 0 can raise cmbResidents_SelectedIndexChanged, which runs
            ' Fill_DOGOVOR_For_Otchet. At that moment neither filter is above 0, so it only resets
            ' the contract combo.
            cmbResidents.SelectedIndex = 0


            'Очищаем комбо Вид Договора
            cmbKodContract.Items.Clear()
            cmbKodContract.Items.Add("< все >")
            ' A failure here is tolerated. The combo keeps its placeholder, but no item is
            ' selected.
            error_ = VK.Vid_KontrRead(cmbKodContract, 3)
            If error_ = 0 Then cmbKodContract.SelectedIndex = 0

            'Очищаем комбо Договоров
            cmbDOGOVOR.Items.Clear()
            cmbDOGOVOR.Items.Add("< все >")
            ' The contract list holds only the placeholder until a resident or a contract type is
            ' chosen.
            cmbDOGOVOR.SelectedIndex = 0

            'Очищаем комбо банков
            cmbBanks.Items.Clear()
            cmbBanks.Items.Add("< все >")
            ' Fills cmbBanks and DS_Banks together, so bank rows stay aligned with combo items
            ' after the placeholder.
            error_ = VK.Read_Banks_DS(cmbBanks, DS_Banks)
            If error_ <> 0 Then
                cmbBanks.Items.Clear()
                Exit Sub
            Else
                ' Selecting index 0 can trigger Fill_PS_For_Otchet through
                ' cmbBanks_SelectedIndexChanged. The PS combo is then reset again just below, so
                ' it starts with only its placeholder either way.
                cmbBanks.SelectedIndex = 0

                'Очищаем комбо кодов ПС
                cmbPS.Items.Clear()
                cmbPS.Items.Add("< все >")
                cmbPS.SelectedIndex = 0

                'Заполняем cmbNaprav
                cmbNaprav.SelectedIndex = 0

                'Заполняем cmbKVALP
                cmbKVALP.Items.Clear()
                ' This list has no placeholder. SelectedIndex -1 leaves the text empty, which
                ' means no currency filter.
                error_ = VK.VALWRead(cmbKVALP)
                If error_ <> 0 Then Exit Sub
                cmbKVALP.SelectedIndex = -1

                'Заполняем cmbKODOP_C
                cmbKODOP_C.Items.Clear()
                ' The "from" and "to" operation-code combos are filled by identical calls, so they
                ' hold the same list. This is what lets Check validate each one with
                ' FindStringExact.
                error_ = VK.Read_VIDOP_DS_FOR_OTCHET(cmbKODOP_C, DS_KODOP, "0", "")
                If error_ <> 0 Then
                    cmbKODOP_C.Items.Clear()
                    Exit Sub
                Else
                    cmbKODOP_C.SelectedIndex = -1

                    'Заполняем cmbKODOP_PO
                    cmbKODOP_PO.Items.Clear()
                    error_ = VK.Read_VIDOP_DS_FOR_OTCHET(cmbKODOP_PO, DS_KODOP, "0", "")
                    If error_ <> 0 Then
                        cmbKODOP_PO.Items.Clear()
                        Exit Sub
                    Else
                        cmbKODOP_PO.SelectedIndex = -1

                        'Заполняем комбо стран
                        CmbCountry.Items.Clear()
                        CmbNameCountry.Items.Clear()
                        ' CountryRead fills the code and name combos together, index-aligned. The
                        ' SelectedIndexChanged handlers further down keep the pair in step by
                        ' copying indexes across.
                        error_ = VK.CountryRead(CmbNameCountry, CmbCountry)
                        If error_ = 0 Then
                            CmbCountry.SelectedIndex = -1
                            CmbNameCountry.SelectedIndex = -1
                        End If

                        ' Copies the country items into the bank-country pair, so all four country
                        ' combos share one index order. The loop runs whatever error_ CountryRead
                        ' returned and copies whatever items are present.
                        For iz = 0 To CmbCountry.Items.Count - 1
                            cmbKODS_IN_BANK.Items.Add(CmbCountry.Items(iz))
                            cmbNameCountry_IN_BANK.Items.Add(CmbNameCountry.Items(iz))
                        Next

                        'Заполняем cmbTYPE
                        cmbTYPE.Items.Clear()
                        ' The blank first item lets the user choose no detail. MakeParameters
                        ' keeps only the first character, so "1 - ЭКСПОРТ" becomes "1".
                        cmbTYPE.Items.Add("")
                        cmbTYPE.Items.Add("1 - ЭКСПОРТ")
                        cmbTYPE.Items.Add("2 - ИМПОРТ")
                        cmbTYPE.Items.Add("3 - УСЛУГИ РЕЗИДЕНТА")
                        cmbTYPE.Items.Add("4 - УСЛУГИ НЕРЕЗИДЕНТА")
                        cmbTYPE.SelectedIndex = -1

                        'Заполняем cmbTYPE_99010
                        cmbTYPE_99010.Items.Clear()
                        ' Same scheme as cmbTYPE: blank means no filter, and "2 - ПРОЦЕНТНЫЕ
                        ' ПЛАТЕЖИ" yields "2".
                        cmbTYPE_99010.Items.Add("")
                        cmbTYPE_99010.Items.Add("1 - ОСНОВНОЙ ДОЛГ")
                        cmbTYPE_99010.Items.Add("2 - ПРОЦЕНТНЫЕ ПЛАТЕЖИ")
                        cmbTYPE_99010.SelectedIndex = -1

                    End If
                End If
            End If
        End If
    End Sub

#End Region 'Открытие и закрытие академии

#Region "Печать отчета Список платежей"

    ''' <summary>
    ''' Parameters are written only after Check passes, so a rejected form leaves the shared fields
    ''' from the previous run untouched. View mode passes 0 and any other radio choice passes 1.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Check() Then
            Call MakeParameters()
            If RadioBtnView.Checked Then
                ' The viewer form is shown before the report call. Print_OPLATA_OTCHET_2 is
                ' invoked through the type name, not through form_reportviver_.
                Dim form_reportviver_ As New FrmReportViewer
                form_reportviver_.Text = "Список Платежей (дополнительная форма)"
                form_reportviver_.Show()
                Call FrmReportViewer.Print_OPLATA_OTCHET_2(0)
            Else
                Call FrmReportViewer.Print_OPLATA_OTCHET_2(1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Starts by resetting every shared field, because they persist across prints and across form
    ''' instances. Later steps may overwrite earlier ones: a chosen contract replaces the resident
    ''' ID and drops the contract type, and a chosen PS replaces the resident ID again. The
    ''' precedence is PS over contract over the resident combo.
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
        D_REFER_SForRep = ""
        D_REFER_POForRep = ""
        KODSForRep = ""
        KODS_IN_BANKForRep = ""
        FLAG_BANKForRep = "0"
        FLAG_PSForRep = "0"

        'Проверим заполнено ли поле Участник ВЭД
        If cmbResidents.SelectedIndex > 0 Then
            ' Index shift for the placeholder: SelectedIndex 3 reads row 2 of DS_Residents.
            RESIDENT_IDForRep = Trim(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID"))
        End If

        'Проверим заполнено ли поле Вид Договора
        If cmbKodContract.SelectedIndex > 0 Then
            ' Only the first character of the displayed contract type is kept as the type code.
            TYPE_DOGForRep = Mid(cmbKodContract.Text, 1, 1)
        End If

        'Проверим заполнено ли поле Договора
        If cmbDOGOVOR.SelectedIndex > 0 Then
            ' The contract row supplies its own RESIDENT_ID, overriding the resident combo. The
            ' contract-type filter is cleared whenever a specific contract is chosen.
            DOG_IDForRep = Trim(DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1)("DOG_ID"))
            RESIDENT_IDForRep = Trim(DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1)("RESIDENT_ID"))
            TYPE_DOGForRep = ""
        End If

        'Проверим заполнено ли поле Уполномоченный Банк
        If cmbBanks.SelectedIndex > 0 Then
            BANK_IDForRep = Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1)("BANK_ID"))
        End If

        'Проверим заполнено ли поле Номер  ПС
        If cmbPS.SelectedIndex > 0 Then
            ' This runs after the contract step, so when both are chosen the PS row's RESIDENT_ID
            ' wins.
            PS_IDForRep = Trim(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1)("PS_ID"))
            RESIDENT_IDForRep = Trim(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1)("RESIDENT_ID"))
        End If

        'Проверим заполнено ли поле Признак платежа
        If cmbNaprav.SelectedIndex > 0 Then
            ' The direction is the first character of the trimmed text of the selected cmbNaprav
            ' item.
            DIRECTIONForRep = Mid(cmbNaprav.Text.Trim, 1, 1)
        End If

        'Проверим заполнено ли поле Код валюты платежа
        If cmbKVALP.Text.Trim.Length <> 0 Then
            ' The text is used as typed. Check has already confirmed it matches a list item
            ' exactly.
            VALPForRep = cmbKVALP.Text.Trim
        End If

        'Проверим заполнено ли поле Код вида валютной операции
        If cmbKODOP_C.Text.Trim.Length <> 0 Then
            ' Both operation-code bounds are passed as text. Their numeric order was checked in
            ' Check.
            KODOP_SForRep = cmbKODOP_C.Text.Trim
        End If
        'Проверим заполнено ли поле Код вида валютной операции (по)
        If cmbKODOP_PO.Text.Trim.Length <> 0 Then
            KODOP_POForRep = cmbKODOP_PO.Text.Trim
        End If

        'Проверим заполнено ли поле Детализация для кодов 35010 и 35020
        If cmbTYPE.Text.Trim.Length <> 0 Then
            ' Produces "1" to "4" from items such as "3 - УСЛУГИ РЕЗИДЕНТА". The blank item leaves
            ' the field empty.
            TYPE_35ForRep = Mid(cmbTYPE.Text.Trim, 1, 1)
        End If
        'Проверим заполнено ли поле Детализация для кода 99010
        If cmbTYPE_99010.Text.Trim.Length <> 0 Then
            TYPE_99010ForRep = Mid(cmbTYPE_99010.Text.Trim, 1, 1)
        End If
        'Проверим заполнено ли поле Дата  платежа (с)
        If txtDREF_C.Text.Trim.Length <> 0 Then
            ' Dates are passed as text in whatever form Common.FormatInputDate left them when the
            ' box lost focus.
            D_REFER_SForRep = txtDREF_C.Text.Trim
        End If
        'Проверим заполнено ли поле Дата платежа (по)
        If txtDREF_PO.Text.Trim.Length <> 0 Then
            D_REFER_POForRep = txtDREF_PO.Text.Trim
        End If
        'Проверим заполнено ли поле  Страна (counrtb)
        If CmbCountry.Text.Trim.Length <> 0 Then
            KODSForRep = CmbCountry.Text.Trim
        End If
        'Проверим заполнено ли поле  Страна банка получателя (отправителя) платежа
        If cmbKODS_IN_BANK.Text.Trim.Length <> 0 Then
            KODS_IN_BANKForRep = cmbKODS_IN_BANK.Text.Trim
        End If
        ' Радиобатоны в банках за пределами territori RF
        If RadioBtnBankNotRF.Checked Then
            FLAG_BANKForRep = "2"
        ElseIf RadioBtnBankPS.Checked Then
            FLAG_BANKForRep = "1"
        End If
        'RadioBtnNoPS, RadiobtnPS - радиобатоны для идентификации на ПС:
        If RadioBtnNoPS.Checked Then
            FLAG_PSForRep = "2"
        ElseIf RadiobtnPS.Checked Then
            FLAG_PSForRep = "1"
        End If

    End Sub

    ''' <summary>
    ''' Starts as False, and every failed test beeps, shows a message, focuses the offending control
    ''' and exits. True is set only after all tests pass. The tests run in a fixed order, so only
    ''' the first problem found is reported.
    ''' </summary>
    Private Function Check() As Boolean

        Check = False
        Dim Раored_idx As Integer

        'Проверим, выбрал ли исполнитель Участника ВЭД
        If cmbResidents.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Участник ВЭД.", MsgBoxStyle.Exclamation, Me.Text)
            cmbResidents.Focus()
            Exit Function
        End If

        'Проверим заполнено ли поле Код валюты
        If cmbKVALP.Text.Trim.Length <> 0 Then
            Раored_idx = cmbKVALP.FindStringExact(cmbKVALP.Text.Trim)
            If Раored_idx < 0 Then
                Beep()
                MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.Exclamation, Me.Text)
                cmbKVALP.Focus()
                Exit Function
            End If
        End If

        'Проверим заполнено ли поле Код вида валютной операции (с)
        If cmbKODOP_C.Text.Trim.Length <> 0 Then
            Раored_idx = cmbKODOP_C.FindStringExact(cmbKODOP_C.Text.Trim)
            If Раored_idx < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.Exclamation, Me.Text)
                cmbKODOP_C.Focus()
                Exit Function
            End If
        End If
        'Проверим заполнено ли поле Код повида валютной операции (по)
        If cmbKODOP_PO.Text.Trim.Length <> 0 Then
            Раored_idx = cmbKODOP_PO.FindStringExact(cmbKODOP_PO.Text.Trim)
            If Раored_idx < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.Exclamation, Me.Text)
                cmbKODOP_PO.Focus()
                Exit Function
            End If
        End If

        'Проверим поля Код вида валютной операции диапазон
        If (cmbKODOP_C.Text.Trim.Length <> 0) And _
            (cmbKODOP_PO.Text.Trim.Length <> 0) Then
            ' Compares the two codes as numbers. For example, "3" sorts after "21100" as text, but
            ' 3 < 21100 as an integer, so this range is accepted.
            If CInt(cmbKODOP_C.Text) > CInt(cmbKODOP_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон кодов вида валютной операции.", MsgBoxStyle.Exclamation, Me.Text)
                cmbKODOP_C.Focus()
                Exit Function
            End If
        End If

        'Проверим поля Дата платежа (с) и (по)
        If (txtDREF_C.Text.Trim.Length <> 0) And _
            (txtDREF_PO.Text.Trim.Length <> 0) Then
            ' Compares the values returned by Common.FormatDateForEqual for each date, not the raw
            ' box text.
            If Common.FormatDateForEqual(txtDREF_C.Text) > Common.FormatDateForEqual(txtDREF_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
                txtDREF_C.Focus()
                Exit Function
            End If
        End If

        'Проверим заполнено ли поле Код страны банка - получателя (отправителя) платежа
        If CmbCountry.Text.Trim.Length <> 0 Then
            Раored_idx = CmbCountry.FindStringExact(CmbCountry.Text.Trim)
            If Раored_idx < 0 Then
                Beep()
                MsgBox("Код страны отсутствует в справочнике.", MsgBoxStyle.Exclamation, Me.Text)
                CmbCountry.Focus()
                Exit Function
            End If
        End If

        ' Same test for the bank-country combo, which holds a copy of the country codes made in
        ' Load.
        If cmbKODS_IN_BANK.Text.Trim.Length <> 0 Then
            Раored_idx = cmbKODS_IN_BANK.FindStringExact(cmbKODS_IN_BANK.Text.Trim)
            If Раored_idx < 0 Then
                Beep()
                MsgBox("Код страны отсутствует в справочнике.", MsgBoxStyle.Exclamation, Me.Text)
                cmbKODS_IN_BANK.Focus()
                Exit Function
            End If
        End If

        ' Reached only when every preceding test has passed.
        Check = True

    End Function

#End Region 'Печать отчета Список платежей

#Region "Закрытие формы"

    '****процедура закрытия формы *************
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Closes the form. The shared report fields keep their last values.
        Me.Close()
    End Sub

#End Region 'Закрытие формы

#Region "Выбор Участника ВЭД"

    'Выбор Участника ВЭД
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        ' Any change of resident rebuilds the contract list. Resetting that list in turn rebuilds
        ' the PS list.
        Call Fill_DOGOVOR_For_Otchet()
    End Sub

#End Region 'Выбор Участника ВЭД

#Region "Заполнение комбо Договоров"

    'Заполняет комбо договоров
    Private Sub Fill_DOGOVOR_For_Otchet()
        ' When a filter is not chosen, these defaults are passed to VK unchanged: RESIDENT_ID 0
        ' and TYPE_DOG "1234569Z".
        Dim RESIDENT_ID As Integer = 0
        Dim error_ As Integer
        Dim TYPE_DOG As String = "1234569Z"

        'Очищаем комбо Договоров
        cmbDOGOVOR.Items.Clear()
        ' Setting index 0 raises cmbDOGOVOR_SelectedIndexChanged, so every contract reload also
        ' reloads the PS list.
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0

        ' The query runs only when a resident or a contract type is chosen. Otherwise the combo
        ' keeps just the placeholder.
        If (cmbResidents.SelectedIndex > 0) Or _
            (cmbKodContract.SelectedIndex > 0) Then

            'Заполняем комбо договоров
            'Проверим заполнено ли поле Участник ВЭД
            If cmbResidents.SelectedIndex > 0 Then
                ' The resident filter comes from the same offset row lookup that MakeParameters
                ' uses.
                RESIDENT_ID = CInt(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID"))
            End If
            'Проверим заполнено ли поле Вид договора
            If cmbKodContract.SelectedIndex > 0 Then
                TYPE_DOG = Mid(cmbKodContract.Text, 1, 1)
            End If

            ' On failure the combo is cleared completely, placeholder included. Its SelectedIndex
            ' then stays at -1, which MakeParameters treats as no contract.
            error_ = VK.Read_DOGOVOR_For_Reports(cmbDOGOVOR, DS_DOG, RESIDENT_ID, 0, TYPE_DOG)
            If error_ = 0 Then
                cmbDOGOVOR.SelectedIndex = 0
            Else
                cmbDOGOVOR.Items.Clear()
            End If
        End If

        ' The find button is enabled only when at least one real contract follows the placeholder.
        If cmbDOGOVOR.Items.Count > 1 Then
            btnFindDOGOVOR.Enabled = True
        Else
            btnFindDOGOVOR.Enabled = False
        End If
    End Sub

#End Region 'Заполнение комбо Договоров

#Region "Заполнение комбо Номер ПС"

    'Заполняет комбо номеров ПС

    Private Sub Fill_PS_For_Otchet()
        ' Mirrors the contract fill with four filters. The default contract type here is "0",
        ' whereas the contract fill uses "1234569Z".
        Dim RESIDENT_ID As Integer = 0
        Dim DOG_ID, BANK_ID As Integer
        Dim error_ As Integer
        Dim TYPE_DOG As String = "0"

        DOG_ID = 0
        BANK_ID = 0

        'Очищаем комбо ПС
        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0

        ' Reloads only when at least one of the four upstream filters is chosen. Otherwise cmbPS
        ' keeps just its placeholder.
        If (cmbResidents.SelectedIndex > 0) Or _
            (cmbKodContract.SelectedIndex > 0) Or _
            (cmbDOGOVOR.SelectedIndex > 0) Or _
            (cmbBanks.SelectedIndex > 0) Then

            'Заполняем комбо ПС
            'Проверим заполнено ли поле Участник ВЭД
            If cmbResidents.SelectedIndex > 0 Then
                RESIDENT_ID = CInt(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID"))
            End If
            'Проверим заполнено ли поле Вид договора
            If cmbKodContract.SelectedIndex > 0 Then
                TYPE_DOG = Mid(cmbKodContract.Text, 1, 1)
            End If
            'Проверим заполнено ли поле Договора
            If cmbDOGOVOR.SelectedIndex > 0 Then
                DOG_ID = CInt(DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1)("DOG_ID"))
                ' Like MakeParameters, a chosen contract overrides the resident ID taken from
                ' cmbResidents.
                RESIDENT_ID = CInt(DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1)("RESIDENT_ID"))
            End If
            'Проверим заполнено ли поле доверенный Банк
            If cmbBanks.SelectedIndex > 0 Then
                BANK_ID = CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1)("BANK_ID"))
            End If

            'Читаем
            error_ = VK.Read_PS_For_Otchet3(cmbPS, DS_PS, RESIDENT_ID, TYPE_DOG, DOG_ID, BANK_ID, 0)
            If error_ = 0 Then
                cmbPS.SelectedIndex = 0
            Else
                ' On failure the placeholder is removed as well, leaving SelectedIndex at -1,
                ' which means no PS filter.
                cmbPS.Items.Clear()
            End If

        End If
        ' The PS find button is enabled only when real PS entries are listed.
        If cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If
    End Sub

#End Region 'Заполнение комбо Номер ПС

#Region "Выбор кода валюты платежа"

    ''' <summary>
    ''' Shows the currency name for the selected code, or blanks it when VK.VALW_GetName reports an
    ''' error.
    ''' </summary>
    Private Sub cmbKVALP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKVALP.SelectedIndexChanged
        Dim error_ As Integer
        Dim VALW_Name As String
        error_ = VK.VALW_GetName(cmbKVALP.Text.Trim, VALW_Name)
        If error_ <> 0 Then
            txtNameV.Text = ""
            Exit Sub
        End If
        txtNameV.Text = VALW_Name
    End Sub

    ''' <summary>
    ''' Runs after the field is left with non-empty text. An unknown code shows a warning and takes
    ''' focus back. Empty text is left to the LostFocus handler.
    ''' </summary>
    Private Sub cmbKVALP_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKVALP.Validated
        Dim error_ As Integer
        Dim VALW_Name As String
        If cmbKVALP.Text.Trim.Length <> 0 Then
            error_ = VK.VALW_GetName(cmbKVALP.Text.Trim, VALW_Name)
            If error_ <> 0 Then
                txtNameV.Text = ""
                MsgBox("Код валюты отсутствует в справочнике", MsgBoxStyle.Exclamation, Me.Text)
                cmbKVALP.Focus()
                Exit Sub
            End If
            txtNameV.Text = VALW_Name
        End If
    End Sub

    ''' <summary>
    ''' Clears the currency name when the code is erased, a case the Validated handler skips.
    ''' </summary>
    Private Sub cmbKVALP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALP.LostFocus
        If cmbKVALP.Text.Trim.Length = 0 Then txtNameV.Text = ""
    End Sub

#End Region 'Выбор кода валюты платежа

#Region "Очистка полей формы"

    ' это процедура очистки полей формы 
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Resets every filter to "no filter" and restores the default radios. Moving the resident
        ' or contract-type combo to index 0 can trigger the contract and PS reloads through their
        ' SelectedIndexChanged handlers.
        cmbResidents.SelectedIndex = 0
        cmbKodContract.SelectedIndex = 0
        cmbDOGOVOR.SelectedIndex = 0
        cmbBanks.SelectedIndex = 0
        cmbPS.SelectedIndex = 0
        cmbNaprav.SelectedIndex = 0
        ' This combo has no placeholder, so it is cleared through its Text, and its name box is
        ' cleared by hand.
        cmbKVALP.Text = ""
        txtNameV.Text = ""
        txtDREF_C.Text = ""
        txtDREF_PO.Text = ""
        RadioBtnView.Checked = True
        RadioBtnAll.Checked = True
        cmbKODOP_C.Text = ""
        cmbKODOP_PO.Text = ""

        RadioBtnAnyBank.Checked = True
        cmbTYPE.SelectedIndex = -1
        cmbTYPE_99010.SelectedIndex = -1
        ' Setting a code combo to -1 also propagates to its paired name combo through the
        ' index-sync handlers.
        CmbCountry.SelectedIndex = -1
        CmbNameCountry.SelectedIndex = -1
        cmbKODS_IN_BANK.SelectedIndex = -1
        cmbNameCountry_IN_BANK.SelectedIndex = -1

    End Sub

#End Region 'Очистка полей формы

#Region "Работа по вводу дат"

    ''' <summary>
    ''' Each keystroke passes the box to Common.FiltrInputDate, and leaving it passes the box to
    ''' Common.FormatInputDate. Check and MakeParameters read the text as these routines leave it.
    ''' The same wiring applies to the "to" date.
    ''' </summary>
    Private Sub txtDREF_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDREF_C.TextChanged
        Call Common.FiltrInputDate(txtDREF_C)
    End Sub

    Private Sub txtDREF_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDREF_C.LostFocus
        Call Common.FormatInputDate(txtDREF_C)
    End Sub

    Private Sub txtDREF_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDREF_PO.TextChanged
        Call Common.FiltrInputDate(txtDREF_PO)
    End Sub

    Private Sub txtDREF_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDREF_PO.LostFocus
        Call Common.FormatInputDate(txtDREF_PO)
    End Sub

#End Region 'Работа по вводу дат

#Region "Выбор Код вида валютной операции"

    ''' <summary>
    ''' Warns as soon as the field is left with an unknown code. Validated does not cancel the focus
    ''' change, so Check repeats the same test at print time.
    ''' </summary>
    Private Sub cmbKODOP_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP_C.Validated
        If cmbKODOP_C.Text.Trim.Length <> 0 Then
            Dim Раored_idx As Integer
            Раored_idx = cmbKODOP_C.FindStringExact(cmbKODOP_C.Text.Trim)
            If Раored_idx < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.Exclamation, Me.Text)
                cmbKODOP_C.Focus()
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same leave-time warning for the upper operation-code bound.
    ''' </summary>
    Private Sub cmbKODOP_PO_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP_PO.Validated
        If cmbKODOP_PO.Text.Trim.Length <> 0 Then
            Dim Раored_idx As Integer
            Раored_idx = cmbKODOP_PO.FindStringExact(cmbKODOP_PO.Text.Trim)
            If Раored_idx < 0 Then
                Beep()
                MsgBox("Код вида валютной операции отсутствует в справочнике.", MsgBoxStyle.Exclamation, Me.Text)
                cmbKODOP_PO.Focus()
                Exit Sub
            End If
        End If
    End Sub

#End Region 'Выбор Код вида валютной операции

#Region "Выбор Код коды стран"

    ''' <summary>
    ''' Selecting a country code selects the name at the same index, and the handler at 627 does the
    ''' reverse. Assigning an unchanged SelectedIndex raises no new event, so the pair does not
    ''' loop.
    ''' </summary>
    Private Sub CmbCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCountry.SelectedIndexChanged
        CmbNameCountry.SelectedIndex = CmbCountry.SelectedIndex
    End Sub

    Private Sub CmbCountry_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCountry.Validated
        If CmbCountry.Text.Trim.Length <> 0 Then
            ' Resolves the typed text to its exact item index, or to -1 when absent. This
            ' selection also moves the name combo through the sync handler.
            CmbCountry.SelectedIndex = CmbCountry.FindStringExact(CmbCountry.Text.Trim)
            If CmbCountry.SelectedIndex < 0 Then
                ' Uses Common.MsgError, unlike the MsgBox calls elsewhere, and then clears the
                ' name combo.
                Call Common.MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                CmbCountry.Focus()
                CmbNameCountry.SelectedIndex = -1
                Exit Sub
            End If

        Else
            CmbNameCountry.SelectedIndex = -1
        End If

    End Sub

    Private Sub CmbNameCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbNameCountry.SelectedIndexChanged
        CmbCountry.SelectedIndex = CmbNameCountry.SelectedIndex
    End Sub

#End Region 'Выбор Код коды стран

#Region "Выбор Код вида валютной операции"

    Private Sub cmbKODOP_C_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP_C.SelectedIndexChanged

    End Sub

    Private Sub cmbKODOP_PO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODOP_PO.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' When the text matches an item exactly, its index is selected, so the combo's selection
    ''' agrees with what was typed.
    ''' </summary>
    Private Sub cmbKODOP_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODOP_C.LostFocus
        If cmbKODOP_C.Text.Trim.Length <> 0 Then
            cmbKODOP_C.SelectedIndex = cmbKODOP_C.FindStringExact(cmbKODOP_C.Text.Trim)
        End If
    End Sub

    ''' <summary>
    ''' Removes any tooltip attached to the box whenever its text changes.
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
    ''' Marks carriage-return key presses that reach the form's KeyPress handler as handled.
    ''' </summary>
    Private Sub FrmOTСHET_OPLATA_2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter follows fixed jumps through the upper section: resident to contract type, contract to
    ''' banks, banks to PS, and PS to direction. Most other inputs use SelectNextControl.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbKodContract.Focus()
        End If
    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbNaprav.Focus()

        End If
    End Sub

    Private Sub cmbNaprav_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNaprav.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' SelectNextControl moves forward through tab-stop controls, including nested ones,
            ' and wraps from the last control back to the first.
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

    ''' <summary>
    ''' From either output-mode radio, Enter returns focus to the resident combo at the top.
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
    ''' The resident search passes True to REFRESH.FindInCmb, while the PS, bank and contract
    ''' searches pass False.
    ''' </summary>
    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        Call VELVATIX.REFRESH.FindInCmb(Me.cmbResidents, True)
    End Sub

    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        Call VELVATIX.REFRESH.FindInCmb(Me.cmbPS, False)
    End Sub

#End Region 'Выбор Код вида валютной операции

#Region ""
   
    ''' <summary>
    ''' Keeps the bank-country code and name combos on the same index, as for the payment country
    ''' pair. Both lists were copied in the same order in Load.
    ''' </summary>
    Private Sub cmbKODS_IN_BANK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.SelectedIndexChanged
        cmbNameCountry_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.SelectedIndex
    End Sub

    Private Sub cmbNameCountry_IN_BANK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameCountry_IN_BANK.SelectedIndexChanged
        cmbKODS_IN_BANK.SelectedIndex = cmbNameCountry_IN_BANK.SelectedIndex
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
    ''' Same resolve-and-warn logic as CmbCountry_Validated. An unmatched code clears the paired
    ''' name, and empty text clears it too.
    ''' </summary>
    Private Sub cmbKODS_IN_BANK_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKODS_IN_BANK.Validated
        If cmbKODS_IN_BANK.Text.Trim.Length <> 0 Then

            cmbKODS_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.FindStringExact(cmbKODS_IN_BANK.Text.Trim)

            If cmbKODS_IN_BANK.SelectedIndex < 0 Then
                Call Common.MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                cmbKODS_IN_BANK.Focus()
                cmbNameCountry_IN_BANK.SelectedIndex = -1
                Exit Sub
            End If

        Else
            cmbNameCountry_IN_BANK.SelectedIndex = -1

        End If

    End Sub

    Private Sub RadioBtnAll_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnAll.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)

        End If
    End Sub

    Private Sub RadioBtnNoPS_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnNoPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)

        End If
    End Sub


    Private Sub RadiobtnPS_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)

        End If
    End Sub

    ''' <summary>
    ''' A bank choice narrows the PS list, so it is rebuilt whenever the bank changes.
    ''' </summary>
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        Call Fill_PS_For_Otchet()
    End Sub

    ''' <summary>
    ''' Contract type is a filter for the contract list, so changing it rebuilds the contracts and
    ''' then the PS list.
    ''' </summary>
    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        Call Fill_DOGOVOR_For_Otchet()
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
    ''' Every contract selection, including the index-0 reset during reloads, rebuilds the PS list.
    ''' </summary>
    Private Sub cmbDOGOVOR_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDOGOVOR.SelectedIndexChanged
        Call Fill_PS_For_Otchet()
    End Sub

    ''' <summary>
    ''' Enter in the contract combo jumps straight to the bank combo.
    ''' </summary>
    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDOGOVOR.KeyDown

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbBanks.Focus()
        End If
    End Sub

    Private Sub btnFindBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBank.Click
        Call VELVATIX.REFRESH.FindInCmb(Me.cmbBanks, False)
    End Sub

    ''' <summary>
    ''' The contract search button is usable only while Fill_DOGOVOR_For_Otchet has enabled it, that
    ''' is, when more than the placeholder is listed.
    ''' </summary>
    Private Sub btnFindDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        Call VELVATIX.REFRESH.FindInCmb(Me.cmbDOGOVOR, False)
    End Sub

#End Region

End Class
End Namespace
