' Lets the user choose which columns of one of the application's list grids are shown, and in what
' order, then writes that choice back into the shared column-description array for that grid and
' reapplies it. The grid being tuned comes from a key string, taken from the form's Tag or, when
' that is unset, from strLastMDIForm. The same key is matched again on load, on save and on reset
' to defaults. Two list boxes hold the header captions of visible and hidden columns, and two
' combo boxes kept in step with them hold the matching MappingName values at the same indices, so
' every swap or transfer is applied to both members of a pair. Saving renumbers NPP_User and
' adjusts Width_User in the array from the list order, then passes the array and its flag to
' SetTSForGrids together with the target form's grid member and column count.
#Region " Imports "

Option Explicit On
Imports System
Imports System.Xml
Imports System.Xml.XPath
Imports System.Data.SqlClient

#End Region

Namespace VELVATIX
Partial Public Class FrmTSGridsTuning

    ''' <summary>
    ''' Runs the designer setup first so the list boxes, combo boxes and buttons exist before Load
    ''' fills them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region "Form event's"

    ''' <summary>
    ''' Fills the lists from the stored user settings, derives button states from the new contents,
    ''' and disables Restore because nothing has been edited yet.
    ''' </summary>
    Private Sub FrmTSGridsTuning_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillLstBsUser()
        SetBtns()
        btnRestore.Enabled = False
    End Sub

#End Region

#Region "FillLstBs"
    ''' <summary>
    ''' Resolves which grid is being tuned, sets the window caption, and loads both list pairs from
    ''' that grid's user fields through MakeLstBsUser.
    ''' </summary>
    Private Sub FillLstBsUser()
        Dim mStr As String = ""
        ' Tag takes priority; strLastMDIForm is only the fallback key when no Tag was set.
        If Me.Tag Is Nothing Then
            mStr = strLastMDIForm
        Else
            mStr = CStr(Me.Tag)
        End If
        ' The key is trimmed and upper-cased and every case label is upper-cased too, so matching
        ' ignores letter case and surrounding spaces.
        Select Case mStr.Trim.ToUpper
            Case "FrmBanks".ToUpper
                Me.Text = "Настройка формы Уполномоченные Банки"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmBanks)

            Case "FrmUpolnomR".ToUpper
                Me.Text = "Настройка формы Уполномоченные лица Участника ВЭД"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmUpolnomR)

            Case "FrmScheta".ToUpper
                Me.Text = "Настройка формы Счета Участника ВЭД"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmScheta)

            Case "FrmIn_Partner".ToUpper
                Me.Text = "Настройка формы Иностранные контрагенты"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmIn_Partner)

            Case "FrmIn_Part_Banks".ToUpper
                Me.Text = "Настройка формы Банки Иностранных контрагентов"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmIn_Part_Banks)

            Case "FrmListPS".ToUpper
                Me.Text = "Настройка формы Паспорта сделок"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmListPS)

            Case "FrmOplata".ToUpper
                Me.Text = "Настройка формы Платежи"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmOplata)

            Case "FrmOplataItogi".ToUpper
                Me.Text = "Настройка формы Итоги по платежам"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmOplataItogi)

            Case "FrmPD".ToUpper
                Me.Text = "Настройка формы Подтверждающих документов"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmPD)

            Case "FrmSPR_VAL_OPR".ToUpper
                Me.Text = "Настройка формы Справки о валютных операциях"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmSPR_VAL_OPR)

            Case "FrmSPR_CONFIRM".ToUpper
                Me.Text = "Настройка формы Справки о подтверждающих документах"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmSPR_CONFIRM)

            Case "FrmSPR_RUB".ToUpper
                Me.Text = "Настройка формы Справки о поступлении валюты РФ"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmSPR_RUB)

            Case "FrmOBESPECH".ToUpper
                Me.Text = "Настройка формы Обеспечение исполнения обязательств"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmOBESPECH)

            Case "FrmKREDIT".ToUpper
                Me.Text = "Настройка формы Предоставленный кредит в виде предварительной оплаты или отсрочки платежа"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmKREDIT)

            Case "FrmISPOLNEN".ToUpper
                Me.Text = "Настройка формы Сведения об исполнении обязательств иным способом"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmISPOLNEN)

            Case "FrmFiles".ToUpper
                Me.Text = "Настройка формы Графические образы документов"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmFiles)

            Case "FrmDOGOVOR".ToUpper
                Me.Text = "Настройка формы Договоры"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmDOGOVOR)

            ' The DOGOVOR and PS sub-list keys each select an array of their own, except where
            ' noted below, so one form can have several independently tuned lists.
            Case "FrmDOGOVOR_Contract_PS".ToUpper
                Me.Text = "Настройка списка ПС по контракту (форма Договор)"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmDOGOVOR_Contract_PS)

            Case "FrmDOGOVOR_Credit_PS".ToUpper
                Me.Text = "Настройка списка ПС по кредитному договору (форма Договор)"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmDOGOVOR_Credit_PS)

            ' The Contract and Credit payment keys both load gGridFrmDOGOVOR_OPLATA, so they show
            ' and edit one shared column set; the same holds for the SPR_CONFIRM pair and for both
            ' PS pairs below.
            Case "FrmDOGOVOR_Contract_OPLATA".ToUpper
                Me.Text = "Настройка списка Платежей по контракту (форма Договор)"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmDOGOVOR_OPLATA)

            Case "FrmDOGOVOR_Credit_OPLATA".ToUpper
                Me.Text = "Настройка списка Платежей по кредитному договору (форма Договор)"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmDOGOVOR_OPLATA)

            Case "FrmDOGOVOR_Contract_SPR_CONFIRM".ToUpper
                Me.Text = "Настройка списка ПД по контракту (форма Договор)"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmDOGOVOR_SPR_CONFIRM)

            Case "FrmDOGOVOR_Credit_SPR_CONFIRM".ToUpper
                Me.Text = "Настройка списка ПД по кредитному договору (форма Договор)"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmDOGOVOR_SPR_CONFIRM)

            Case "FrmPS_Contract_OPLATA".ToUpper
                Me.Text = "Настройка списка Платежи в других банках (форма ПС(контракт))"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmPS_OPLATA)

            Case "FrmPS_Credit_OPLATA".ToUpper
                Me.Text = "Настройка списка Платежи в других банках (форма ПС(кредитный договор))"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmPS_OPLATA)

            Case "FrmPS_Contract_SPR_CONFIRM".ToUpper
                Me.Text = "Настройка списка ПД в других банках (форма ПС(контракт))"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmPS_SPR_CONFIRM)

            Case "FrmPS_Credit_SPR_CONFIRM".ToUpper
                Me.Text = "Настройка списка ПД в других банках (форма ПС(кредитный договор))"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmPS_SPR_CONFIRM)

            Case "FrmUnload_Jour".ToUpper
                Me.Text = "Настройка списка сформированных XML-файлов для передачи в Банк (форма Журнал передачи информации в Банк)"
                MakeLstBsUser(VELVATIX.TSGrids.gGridFrmUnload_Jour)

            ' An unknown key only shows a message; the lists are not rebuilt, and Save and Default
            ' then also reach their own unknown-key branches.
            Case Else
                MsgBox("Ошибка! Нет описания списочной формы " & mStr.Trim & " в процедуре FrmTSGridsTuning.FillLstBsUser.")
        End Select
    End Sub
    ''' <summary>
    ''' Resets the tuned grid to its default layout and applies it at once, with no further
    ''' confirmation. The lists are rebuilt from NPP and Width, the user fields are overwritten with
    ''' those defaults, the grid's flag is set True, and SetTSForGrids receives the form name, a key
    ''' string, the target form's grid member, its column count, the array and the flag. bF records
    ''' that a case matched, so the confirmation and the Restore reset happen only for a known key.
    ''' </summary>
    Private Sub FillLstBsDefaultAndSave()
        Dim bF As Boolean = False
        Dim mStr As String = ""
        ' The key is resolved the same way as in FillLstBsUser, so both pick the same array as
        ' long as Tag and strLastMDIForm have not changed in between.
        If Me.Tag Is Nothing Then
            mStr = strLastMDIForm
        Else
            mStr = CStr(Me.Tag.ToString)
        End If
        Select Case mStr.Trim.ToUpper
            Case "FrmBanks".ToUpper
                ' The list rebuild comes first and only reads the defaults, so its order relative
                ' to SaveTSDefaultTuning does not change the result.
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmBanks)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmBanks)
                ' The flag is set before the call so SetTSForGrids receives True for it.
                gGridFrmBanks_Flag_User = True
                SetTSForGrids("FrmBanks", "U_BANKS", FrmBanks.FTS, FrmBanks.FTSColumnsCount, _
                              gGridFrmBanks, gGridFrmBanks_Flag_User)
                ' Marks that a case matched; each known branch sets it the same way.
                bF = True
            Case "FrmUpolnomR".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmUpolnomR)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmUpolnomR)
                gGridFrmUpolnomR_Flag_User = True
                SetTSForGrids("FrmUpolnomR", "U_UPOLNOMR", FrmUpolnomR.FTS, FrmUpolnomR.FTSColumnsCount, _
                              gGridFrmUpolnomR, gGridFrmUpolnomR_Flag_User)
                bF = True
            Case "FrmScheta".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmScheta)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmScheta)
                gGridFrmScheta_Flag_User = True
                SetTSForGrids("FrmScheta", "U_SCHET", FrmScheta.FTS, FrmScheta.FTSColumnsCount, _
                              gGridFrmScheta, gGridFrmScheta_Flag_User)
                bF = True
            Case "FrmIn_Partner".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmIn_Partner)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmIn_Partner)
                gGridFrmIn_Partner_Flag_User = True
                SetTSForGrids("FrmIn_Partner", "U_IN_PART", FrmIn_Partner.FTS, FrmIn_Partner.FTSColumnsCount, _
                              gGridFrmIn_Partner, gGridFrmIn_Partner_Flag_User)
                bF = True
            Case "FrmIn_Part_Banks".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmIn_Part_Banks)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmIn_Part_Banks)
                gGridFrmIn_Part_Banks_Flag_User = True
                SetTSForGrids("FrmIn_Part_Banks", "U_IN_PART_BANKS", FrmIn_Part_Banks.FTS, FrmIn_Part_Banks.FTSColumnsCount, _
                              gGridFrmIn_Part_Banks, gGridFrmIn_Part_Banks_Flag_User)
                bF = True
            Case "FrmListPS".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmListPS)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmListPS)
                gGridFrmListPS_Flag_User = True
                SetTSForGrids("FrmListPS", "U_PS", FrmListPS.FTS, FrmListPS.FTSColumnsCount, _
                              gGridFrmListPS, gGridFrmListPS_Flag_User)
                bF = True
            Case "FrmOplata".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmOplata)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmOplata)
                gGridFrmOplata_Flag_User = True
                SetTSForGrids("FrmOplata", "U_OPLATA", FrmOplata.FTS, FrmOplata.FTSColumnsCount, _
                              gGridFrmOplata, gGridFrmOplata_Flag_User)
                bF = True
            Case "FrmOplataItogi".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmOplataItogi)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmOplataItogi)
                gGridFrmOplataItogi_Flag_User = True
                SetTSForGrids("FrmOplataItogi", "ITOGI_OPLATA", FrmOplataItogi.FTS, FrmOplataItogi.FTSColumnsCount, _
                              gGridFrmOplataItogi, gGridFrmOplataItogi_Flag_User)
                bF = True
            Case "FrmPD".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmPD)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmPD)
                gGridFrmPD_Flag_User = True
                SetTSForGrids("FrmPD", "U_PD", FrmPD.FTS, FrmPD.FTSColumnsCount, _
                              gGridFrmPD, gGridFrmPD_Flag_User)
                bF = True
            Case "FrmSPR_VAL_OPR".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmSPR_VAL_OPR)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmSPR_VAL_OPR)
                gGridFrmSPR_VAL_OPR_Flag_User = True
                SetTSForGrids("FrmSPR_VAL_OPR", "U_SPR_VAL_OPR", FrmSPR_VAL_OPR.FTS, FrmSPR_VAL_OPR.FTSColumnsCount, _
                              gGridFrmSPR_VAL_OPR, gGridFrmSPR_VAL_OPR_Flag_User)
                bF = True
            Case "FrmSPR_CONFIRM".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmSPR_CONFIRM)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmSPR_CONFIRM)
                gGridFrmSPR_CONFIRM_Flag_User = True
                SetTSForGrids("FrmSPR_CONFIRM", "U_SPR_CONFIRM", FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, _
                              gGridFrmSPR_CONFIRM, gGridFrmSPR_CONFIRM_Flag_User)
                bF = True
            Case "FrmSPR_RUB".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmSPR_RUB)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmSPR_RUB)
                gGridFrmSPR_RUB_Flag_User = True
                SetTSForGrids("FrmSPR_RUB", "U_SPR_RUB", FrmSPR_RUB.FTS, FrmSPR_RUB.FTSColumnsCount, _
                              gGridFrmSPR_RUB, gGridFrmSPR_RUB_Flag_User)
                bF = True
            Case "FrmOBESPECH".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmOBESPECH)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmOBESPECH)
                gGridFrmOBESPECH_Flag_User = True
                SetTSForGrids("FrmOBESPECH", "U_OBESPECH", FrmOBESPECH.FTS, FrmOBESPECH.FTSColumnsCount, _
                              gGridFrmOBESPECH, gGridFrmOBESPECH_Flag_User)
                bF = True
            Case "FrmKREDIT".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmKREDIT)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmKREDIT)
                gGridFrmKREDIT_Flag_User = True
                SetTSForGrids("FrmKREDIT", "U_KREDIT", FrmKREDIT.FTS, FrmKREDIT.FTSColumnsCount, _
                              gGridFrmKREDIT, gGridFrmKREDIT_Flag_User)
                bF = True
            Case "FrmISPOLNEN".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmISPOLNEN)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmISPOLNEN)
                gGridFrmISPOLNEN_Flag_User = True
                SetTSForGrids("FrmISPOLNEN", "U_ISPOLNEN", FrmISPOLNEN.FTS, FrmISPOLNEN.FTSColumnsCount, _
                              gGridFrmISPOLNEN, gGridFrmISPOLNEN_Flag_User)
                bF = True
            Case "FrmFiles".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmFiles)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmFiles)
                gGridFrmFiles_Flag_User = True
                SetTSForGrids("FrmFiles", "U_FILES", FrmFiles.FTS, FrmFiles.FTSColumnsCount, _
                              gGridFrmFiles, gGridFrmFiles_Flag_User)
                bF = True
            Case "FrmDOGOVOR".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmDOGOVOR)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR)
                gGridFrmDOGOVOR_Flag_User = True
                SetTSForGrids("FrmDOGOVOR", "U_DOGOVOR", FrmDOGOVOR.FTS, FrmDOGOVOR.FTSColumnsCount, _
                              gGridFrmDOGOVOR, gGridFrmDOGOVOR_Flag_User)
                bF = True
            Case "FrmDOGOVOR_Contract_PS".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmDOGOVOR_Contract_PS)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR_Contract_PS)
                gGridFrmDOGOVOR_Contract_PS_Flag_User = True
                ' The DOGOVOR sub-lists pass grid members of FrmDOGOVOR_Contract or
                ' FrmDOGOVOR_Credit, such as tsGridPS, instead of an FTS member.
                SetTSForGrids("FrmDOGOVOR_Contract_PS", "U_PS", FrmDOGOVOR_Contract.tsGridPS, FrmDOGOVOR_Contract.tsGridPSColumnsCount, _
                              gGridFrmDOGOVOR_Contract_PS, gGridFrmDOGOVOR_Contract_PS_Flag_User)
                bF = True
            Case "FrmDOGOVOR_Credit_PS".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmDOGOVOR_Credit_PS)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR_Credit_PS)
                gGridFrmDOGOVOR_Credit_PS_Flag_User = True
                SetTSForGrids("FrmDOGOVOR_Credit_PS", "U_PS", FrmDOGOVOR_Credit.tsGridPS, FrmDOGOVOR_Credit.tsgridPSColumnsCount, _
                              gGridFrmDOGOVOR_Credit_PS, gGridFrmDOGOVOR_Credit_PS_Flag_User)
                bF = True
            Case "FrmDOGOVOR_Contract_OPLATA".ToUpper
                ' Both payment-list variants reset the same shared array and flag, so resetting
                ' one also resets the other's stored layout.
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmDOGOVOR_OPLATA)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR_OPLATA)
                gGridFrmDOGOVOR_OPLATA_Flag_User = True
                SetTSForGrids("FrmDOGOVOR_Contract_OPLATA", "U_OPLATA", FrmDOGOVOR_Contract.tsGridOPLATA, FrmDOGOVOR_Contract.tsGridOPLATAColumnsCount, _
                              gGridFrmDOGOVOR_OPLATA, gGridFrmDOGOVOR_OPLATA_Flag_User)
                bF = True
            Case "FrmDOGOVOR_Credit_OPLATA".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmDOGOVOR_OPLATA)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR_OPLATA)
                gGridFrmDOGOVOR_OPLATA_Flag_User = True
                SetTSForGrids("FrmDOGOVOR_Credit_OPLATA", "U_OPLATA", FrmDOGOVOR_Credit.tsGridOPLATA, FrmDOGOVOR_Credit.tsgridOPLATAColumnsCount, _
                              gGridFrmDOGOVOR_OPLATA, gGridFrmDOGOVOR_OPLATA_Flag_User)
                bF = True
            Case "FrmDOGOVOR_Contract_SPR_CONFIRM".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmDOGOVOR_SPR_CONFIRM)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR_SPR_CONFIRM)
                gGridFrmDOGOVOR_SPR_CONFIRM_Flag_User = True
                SetTSForGrids("FrmDOGOVOR_Contract_SPR_CONFIRM", "U_SPR_CONFIRM", FrmDOGOVOR_Contract.tsGridSPR_CONFIRM, FrmDOGOVOR_Contract.tsGridSPR_CONFIRMColumnsCount, _
                              gGridFrmDOGOVOR_SPR_CONFIRM, gGridFrmDOGOVOR_SPR_CONFIRM_Flag_User)
                bF = True
            Case "FrmDOGOVOR_Credit_SPR_CONFIRM".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmDOGOVOR_SPR_CONFIRM)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR_SPR_CONFIRM)
                gGridFrmDOGOVOR_SPR_CONFIRM_Flag_User = True
                SetTSForGrids("FrmDOGOVOR_Credit_SPR_CONFIRM", "U_SPR_CONFIRM", FrmDOGOVOR_Contract.tsGridSPR_CONFIRM, FrmDOGOVOR_Contract.tsGridSPR_CONFIRMColumnsCount, _
                              gGridFrmDOGOVOR_SPR_CONFIRM, gGridFrmDOGOVOR_SPR_CONFIRM_Flag_User)
                bF = True
            Case "FrmPS_Contract_OPLATA".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmPS_OPLATA)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmPS_OPLATA)
                gGridFrmPS_OPLATA_Flag_User = True
                ' The PS sub-lists pass members of FrmPS_Contract_138I or FrmPS_Credit_138I, with
                ' the key string differing from the agreement lists.
                SetTSForGrids("FrmPS_Contract_OPLATA", "U_OPLATA_VBK", FrmPS_Contract_138I.tsGridOPLATA, FrmPS_Contract_138I.tsGridOPLATAColumnsCount, _
                              gGridFrmPS_OPLATA, gGridFrmPS_OPLATA_Flag_User)
                bF = True
            Case "FrmPS_Credit_OPLATA".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmPS_OPLATA)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmPS_OPLATA)
                gGridFrmPS_OPLATA_Flag_User = True
                SetTSForGrids("FrmPS_Credit_OPLATA", "U_OPLATA_VBK", FrmPS_Credit_138I.tsGridOPLATA, FrmPS_Credit_138I.tsGridOPLATAColumnsCount, _
                              gGridFrmPS_OPLATA, gGridFrmPS_OPLATA_Flag_User)
                bF = True
            Case "FrmPS_Contract_SPR_CONFIRM".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmPS_SPR_CONFIRM)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmPS_SPR_CONFIRM)
                gGridFrmPS_SPR_CONFIRM_Flag_User = True
                SetTSForGrids("FrmPS_Contract_SPR_CONFIRM", "U_SPR_CONFIRM_VBK", FrmPS_Contract_138I.tsGridSPR_CONFIRM, FrmPS_Contract_138I.tsGridSPR_CONFIRMColumnsCount, _
                              gGridFrmPS_SPR_CONFIRM, gGridFrmPS_SPR_CONFIRM_Flag_User)
                bF = True
            Case "FrmPS_Credit_SPR_CONFIRM".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmPS_SPR_CONFIRM)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmPS_SPR_CONFIRM)
                gGridFrmPS_SPR_CONFIRM_Flag_User = True
                SetTSForGrids("FrmPS_Credit_SPR_CONFIRM", "U_SPR_CONFIRM_VBK", FrmPS_Credit_138I.tsGridSPR_CONFIRM, FrmPS_Credit_138I.tsGridSPR_CONFIRMColumnsCount, _
                              gGridFrmPS_SPR_CONFIRM, gGridFrmPS_SPR_CONFIRM_Flag_User)
                bF = True
            Case "FrmUnload_Jour".ToUpper
                MakeLstBsDefault(VELVATIX.TSGrids.gGridFrmUnload_Jour)
                SaveTSDefaultTuning(VELVATIX.TSGrids.gGridFrmUnload_Jour)
                gGridFrmUnload_Jour_Flag_User = True
                ' The journal list passes tsGrid and tsGridColumnsCount of FrmUnload_Jour.
                SetTSForGrids("FrmUnload_Jour", "U_JOURNAL_UNLOAD", FrmUnload_Jour.tsGrid, FrmUnload_Jour.tsGridColumnsCount, _
                              gGridFrmUnload_Jour, gGridFrmUnload_Jour_Flag_User)
                bF = True
            ' bF stays False here, so no success message is shown and Restore keeps its state.
            Case Else
                MsgBox("Ошибка! Нет описания списочной формы " & mStr.Trim & " в процедуре FillLstBsDefaultAndSave.")
        End Select
        If bF = True Then
            MsgBox("Настройки по умолчанию применены.", MsgBoxStyle.Information, Me.Text)
            ' Restore is disabled because the lists now match what was just stored.
            btnRestore.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds both list pairs from the user fields. The outer loop walks positions 0 to UBound-1,
    ''' and the inner loop finds each enabled entry whose NPP_User equals that position, so items
    ''' appear in NPP_User order. Disabled entries, and entries whose NPP_User lies outside that
    ''' range, go into neither list. Two entries with the same NPP_User are both added, in array
    ''' order.
    ''' </summary>
    Private Sub MakeLstBsUser(ByRef pGridFrm() As TSGrids.GridFrm)
        Dim i As Integer = 0
        Dim j As Integer = 0
        ' All four controls are cleared together so caption index k and MappingName index k keep
        ' describing the same column.
        LstBVisible.Items.Clear()
        LstBNotVisible.Items.Clear()
        CBVisible.Items.Clear()
        CBNotVisible.Items.Clear()
        ' Indices stop at UBound-1, so the element at the upper bound is never examined. Example
        ' with UBound 3: entries 0, 1 and 2 with NPP_User 2, 0 and 1 are added in the order entry
        ' 1, entry 2, entry 0.
        For i = 0 To UBound(pGridFrm) - 1
            For j = 0 To UBound(pGridFrm) - 1
                If i = pGridFrm(j).NPP_User And pGridFrm(j).Enabled Then
                    ' Width_User above zero means shown; zero or below means hidden, which is the
                    ' value SaveTSUserTuning writes for hidden columns.
                    If pGridFrm(j).Width_User > 0 Then
                        LstBVisible.Items.Add(pGridFrm(j).HeaderText_User)
                        CBVisible.Items.Add(pGridFrm(j).MappingName)
                    Else
                        LstBNotVisible.Items.Add(pGridFrm(j).HeaderText_User)
                        CBNotVisible.Items.Add(pGridFrm(j).MappingName)
                    End If
                End If
            Next j
        Next i
    End Sub
    ''' <summary>
    ''' Works like MakeLstBsUser but orders by NPP and splits by Width, the default fields, while
    ''' captions still come from HeaderText_User. It only fills the lists; the array's user fields
    ''' are overwritten separately by SaveTSDefaultTuning.
    ''' </summary>
    Private Sub MakeLstBsDefault(ByRef pGridFrm() As TSGrids.GridFrm)
        Dim i As Integer = 0
        Dim j As Integer = 0
        LstBVisible.Items.Clear()
        LstBNotVisible.Items.Clear()
        CBVisible.Items.Clear()
        CBNotVisible.Items.Clear()
        For i = 0 To UBound(pGridFrm) - 1
            For j = 0 To UBound(pGridFrm) - 1
                If i = pGridFrm(j).NPP And pGridFrm(j).Enabled Then
                    If pGridFrm(j).Width > 0 Then
                        LstBVisible.Items.Add(pGridFrm(j).HeaderText_User)
                        CBVisible.Items.Add(pGridFrm(j).MappingName)
                    Else
                        LstBNotVisible.Items.Add(pGridFrm(j).HeaderText_User)
                        CBNotVisible.Items.Add(pGridFrm(j).MappingName)
                    End If
                End If
            Next j
        Next i
    End Sub
#End Region


#Region "ForBtns"
    ''' <summary>
    ''' Recomputes every button's Enabled state from the current list contents and selections; it
    ''' must run after any change to either list. Move-right needs a hidden selection and
    ''' move-all-right any hidden item. Move-left, up and down need a visible selection, and
    ''' move-all-left any visible item.
    ''' </summary>
    Private Sub SetBtns()
        btnRight.Enabled = False
        btnRightAll.Enabled = False
        If LstBNotVisible.Items.Count > 0 Then
            btnRightAll.Enabled = True
            If LstBNotVisible.SelectedIndex >= 0 Then
                btnRight.Enabled = True
            End If
        End If
        ' Everything that depends on the visible list starts disabled and is switched on only by
        ' the checks below.
        btnUp.Enabled = False
        BtnUpBegin.Enabled = False
        btnDown.Enabled = False
        BtnDownEnd.Enabled = False
        btnLeft.Enabled = False
        btnLeftAll.Enabled = False
        If LstBVisible.Items.Count > 0 Then
            btnLeftAll.Enabled = True
            If LstBVisible.SelectedIndex >= 0 Then
                btnUp.Enabled = True
                BtnUpBegin.Enabled = True
                btnDown.Enabled = True
                BtnDownEnd.Enabled = True
                btnLeft.Enabled = True
            End If
            ' These edge checks run after the enable step so they override it; with a single
            ' visible item both checks hit index 0 and all four up/down buttons stay disabled.
            If LstBVisible.SelectedIndex = 0 Then
                btnUp.Enabled = False
                BtnUpBegin.Enabled = False
            End If
            If LstBVisible.SelectedIndex = LstBVisible.Items.Count - 1 Then
                btnDown.Enabled = False
                BtnDownEnd.Enabled = False
            End If
        End If
        ' Saving is blocked while every column is hidden.
        If LstBVisible.Items.Count > 0 Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Keeps the combo selection on the same index as the list selection. ClickRight reads
    ''' CBNotVisible.SelectedIndex, so this sync is what pairs the MappingName with the caption
    ''' being moved.
    ''' </summary>
    Private Sub LstBNotVisible_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstBNotVisible.SelectedIndexChanged
        CBNotVisible.SelectedIndex = LstBNotVisible.SelectedIndex
        SetBtns()
    End Sub
    ''' <summary>
    ''' Same sync for the visible pair. Click_Down, Click_Up and ClickLeft read
    ''' CBVisible.SelectedIndex. The handler also runs when code sets LstBVisible.SelectedIndex,
    ''' which is how the move loops get fresh button states after each step.
    ''' </summary>
    Private Sub LstBVisible_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LstBVisible.SelectedIndexChanged
        CBVisible.SelectedIndex = LstBVisible.SelectedIndex
        SetBtns()
    End Sub
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        ' A selection is required because Click_Down reads both the selected row and the row
        ' below; SetBtns already disables the button on the last row.
        If LstBVisible.SelectedIndex >= 0 Then
            Click_Down()
        End If
    End Sub
    ''' <summary>
    ''' Moves the selected column to the bottom by repeating Click_Down until SetBtns disables
    ''' btnDown, which happens once the selection reaches the last index. Example: A,B,C,D with B
    ''' selected becomes A,C,B,D, then A,C,D,B, and stops at index 3.
    ''' </summary>
    Private Sub BtnDownEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDownEnd.Click
        If LstBVisible.SelectedIndex >= 0 Then
            Dim i As Integer = LstBVisible.SelectedIndex
            ' The loop ends only because LstBVisible_SelectedIndexChanged calls SetBtns after each
            ' step; without that call btnDown would stay enabled and Click_Down would read past
            ' the last row.
            Do While btnDown.Enabled = True
                Click_Down()
            Loop
            ' The selection is set back to the starting index, which after the moves holds the
            ' item that was originally below the moved one; in the example above that is C.
            LstBVisible.SelectedIndex = i
        End If
    End Sub
    ''' <summary>
    ''' Swaps the selected row with the one below it in both the caption list and the MappingName
    ''' combo, then moves the selection down with it. It needs a selected row that is not the last,
    ''' because index+1 is read. The combo's index must already match the list's, which the
    ''' selection handler ensures.
    ''' </summary>
    Private Sub Click_Down()
        Dim mStr, mStrMapping As String
        mStr = CStr(LstBVisible.Items.Item(LstBVisible.SelectedIndex))
        mStrMapping = CStr(CBVisible.Items.Item(CBVisible.SelectedIndex))
        ' Each step changes the caption list first and then the MappingName combo in the same way,
        ' so the two stay index-aligned.
        LstBVisible.Items.Item(LstBVisible.SelectedIndex) = LstBVisible.Items.Item(LstBVisible.SelectedIndex + 1)
        CBVisible.Items.Item(CBVisible.SelectedIndex) = CBVisible.Items.Item(CBVisible.SelectedIndex + 1)
        LstBVisible.Items.Item(LstBVisible.SelectedIndex + 1) = mStr
        CBVisible.Items.Item(CBVisible.SelectedIndex + 1) = mStrMapping
        ' Setting SelectedIndex raises SelectedIndexChanged, which moves the combo selection along
        ' and calls SetBtns.
        LstBVisible.SelectedIndex = LstBVisible.SelectedIndex + 1
        LstBVisible.Focus()
        ' Any reorder means the lists differ from the stored settings, so Restore becomes
        ' available.
        btnRestore.Enabled = True
    End Sub
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' Same guard as btnDown_Click, since Click_Up reads the row above.
        If LstBVisible.SelectedIndex >= 0 Then
            Click_Up()
        End If
    End Sub
    ''' <summary>
    ''' Mirror of BtnDownEnd_Click: repeats Click_Up until SetBtns disables btnUp at index 0, then
    ''' sets the selection back to the starting index.
    ''' </summary>
    Private Sub BtnUpBegin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpBegin.Click
        If LstBVisible.SelectedIndex >= 0 Then
            Dim i As Integer = LstBVisible.SelectedIndex
            Do While btnUp.Enabled = True
                Click_Up()
            Loop
            LstBVisible.SelectedIndex = i
        End If
    End Sub
    ''' <summary>
    ''' Mirror of Click_Down, swapping with the row above. It needs a selected row above index 0,
    ''' because index-1 is read.
    ''' </summary>
    Private Sub Click_Up()
        Dim mStr, mStrMap As String
        mStr = CStr(LstBVisible.Items.Item(LstBVisible.SelectedIndex))
        mStrMap = CStr(CBVisible.Items.Item(CBVisible.SelectedIndex))
        LstBVisible.Items.Item(LstBVisible.SelectedIndex) = LstBVisible.Items.Item(LstBVisible.SelectedIndex - 1)
        CBVisible.Items.Item(CBVisible.SelectedIndex) = CBVisible.Items.Item(CBVisible.SelectedIndex - 1)
        LstBVisible.Items.Item(LstBVisible.SelectedIndex - 1) = mStr
        CBVisible.Items.Item(CBVisible.SelectedIndex - 1) = mStrMap
        ' The selection change again triggers the combo sync and SetBtns, which ends the
        ' BtnUpBegin loop at index 0.
        LstBVisible.SelectedIndex = LstBVisible.SelectedIndex - 1
        LstBVisible.Focus()
        btnRestore.Enabled = True
    End Sub
    ''' <summary>
    ''' Closes without storing anything; edits not yet saved with btnSave are dropped.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Discards unsaved edits by rebuilding the lists from the stored user fields, which change
    ''' only on Save or Default.
    ''' </summary>
    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        FillLstBsUser()
        SetBtns()
        btnRestore.Enabled = False
    End Sub
    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        ClickRight()
    End Sub
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        ClickLeft()
    End Sub
    ''' <summary>
    ''' Appends every visible column to the end of the hidden list, in visible order, then empties
    ''' the visible pair. Items already in the hidden list keep their positions.
    ''' </summary>
    Private Sub btnLeftAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeftAll.Click
        Dim i As Integer = 0
        For i = 0 To LstBVisible.Items.Count - 1
            LstBNotVisible.Items.Add(LstBVisible.Items.Item(i))
            CBNotVisible.Items.Add(CBVisible.Items.Item(i))
        Next i
        LstBVisible.Items.Clear()
        ' The selection is cleared explicitly so SetBtns sees no visible selection and disables
        ' the movement buttons.
        LstBVisible.SelectedIndex = -1
        CBVisible.Items.Clear()
        SetBtns()
        btnRestore.Enabled = True
    End Sub
    ''' <summary>
    ''' Mirror of btnLeftAll_Click: every hidden column is appended to the end of the visible list,
    ''' so newly shown columns come after the ones already visible.
    ''' </summary>
    Private Sub btnRightAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRightAll.Click
        Dim i As Integer = 0
        For i = 0 To LstBNotVisible.Items.Count - 1
            LstBVisible.Items.Add(LstBNotVisible.Items.Item(i))
            CBVisible.Items.Add(CBNotVisible.Items.Item(i))
        Next i
        LstBNotVisible.Items.Clear()
        LstBNotVisible.SelectedIndex = -1
        CBNotVisible.Items.Clear()
        SetBtns()
        btnRestore.Enabled = True
    End Sub
    ''' <summary>
    ''' Moves the selected hidden column to the end of the visible list and removes it from the
    ''' hidden pair. The selection then stays at the same index, or moves to the new last item if
    ''' the removed one was last. Example: hidden A,B,C with C selected at 2; C is appended to the
    ''' visible list, the hidden list becomes A,B, and because 2 is now past the end, index 1 (B) is
    ''' selected. If the hidden list becomes empty, nothing is selected.
    ''' </summary>
    Private Sub ClickRight()
        If LstBNotVisible.SelectedIndex >= 0 Then
            LstBVisible.Items.Add(LstBNotVisible.Items.Item(LstBNotVisible.SelectedIndex))
            CBVisible.Items.Add(CBNotVisible.Items.Item(CBNotVisible.SelectedIndex))
            ' The index is kept before removal because the combo item is removed by this saved
            ' index after the caption is already gone.
            Dim i As Integer = LstBNotVisible.SelectedIndex
            ' The caption is removed by value, which removes its first equal item; the MappingName
            ' is removed by the saved index.
            LstBNotVisible.Items.Remove(LstBNotVisible.Items.Item(LstBNotVisible.SelectedIndex))
            CBNotVisible.Items.Remove(CBNotVisible.Items.Item(i))
            ' Reselecting raises SelectedIndexChanged, which resyncs the combo before the next
            ' move reads it.
            If LstBNotVisible.Items.Count > 0 Then
                If i > LstBNotVisible.Items.Count - 1 Then
                    LstBNotVisible.SelectedIndex = LstBNotVisible.Items.Count - 1
                Else
                    LstBNotVisible.SelectedIndex = i
                End If
            End If
            SetBtns()
            btnRestore.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Mirror of ClickRight: the selected visible column is appended to the end of the hidden list
    ''' and removed from the visible pair. The selection stays on the same index, or moves to the
    ''' last visible index.
    ''' </summary>
    Private Sub ClickLeft()
        If LstBVisible.SelectedIndex >= 0 Then
            LstBNotVisible.Items.Add(LstBVisible.Items.Item(LstBVisible.SelectedIndex))
            CBNotVisible.Items.Add(CBVisible.Items.Item(CBVisible.SelectedIndex))
            Dim i As Integer = LstBVisible.SelectedIndex
            LstBVisible.Items.Remove(LstBVisible.Items.Item(LstBVisible.SelectedIndex))
            CBVisible.Items.Remove(CBVisible.Items.Item(i))
            If LstBVisible.Items.Count > 0 Then
                If i > LstBVisible.Items.Count - 1 Then
                    LstBVisible.SelectedIndex = LstBVisible.Items.Count - 1
                Else
                    LstBVisible.SelectedIndex = i
                End If
            End If
            SetBtns()
            btnRestore.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' A double-click on a hidden caption shows that column, the same as btnRight.
    ''' </summary>
    Private Sub LstBNotVisible_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstBNotVisible.DoubleClick
        ClickRight()
    End Sub
    ''' <summary>
    ''' A double-click on a visible caption hides that column, the same as btnLeft.
    ''' </summary>
    Private Sub LstBVisible_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstBVisible.DoubleClick
        ClickLeft()
    End Sub
#End Region

#Region "Save"
    ''' <summary>
    ''' Writes the current list layout into the array for the resolved key and applies it through
    ''' SetTSForGrids. The key is resolved again here, so it has to name the same grid that
    ''' FillLstBsUser loaded; otherwise the MappingNames in the combos are matched against a
    ''' different array. bF limits the confirmation and the Restore reset to a known key.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim bF As Boolean = False
        Dim mStr As String = ""
        If Me.Tag Is Nothing Then
            mStr = strLastMDIForm
        Else
            mStr = CStr(Me.Tag.ToString)
        End If
        Select Case mStr.Trim.ToUpper
            Case "FrmBanks".ToUpper
                ' SaveTSUserTuning changes the shared array in place, so the new NPP_User and
                ' Width_User values are what SetTSForGrids receives next.
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmBanks)
                gGridFrmBanks_Flag_User = True
                SetTSForGrids("FrmBanks", "U_BANKS", FrmBanks.FTS, FrmBanks.FTSColumnsCount, _
                              gGridFrmBanks, gGridFrmBanks_Flag_User)
                bF = True
            Case "FrmUpolnomR".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmUpolnomR)
                gGridFrmUpolnomR_Flag_User = True
                SetTSForGrids("FrmUpolnomR", "U_UPOLNOMR", FrmUpolnomR.FTS, FrmUpolnomR.FTSColumnsCount, _
                              gGridFrmUpolnomR, gGridFrmUpolnomR_Flag_User)
                bF = True
            Case "FrmScheta".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmScheta)
                gGridFrmScheta_Flag_User = True
                SetTSForGrids("FrmScheta", "U_SCHET", FrmScheta.FTS, FrmScheta.FTSColumnsCount, _
                              gGridFrmScheta, gGridFrmScheta_Flag_User)
                bF = True
            Case "FrmIn_Partner".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmIn_Partner)
                gGridFrmIn_Partner_Flag_User = True
                SetTSForGrids("FrmIn_Partner", "U_IN_PART", FrmIn_Partner.FTS, FrmIn_Partner.FTSColumnsCount, _
                              gGridFrmIn_Partner, gGridFrmIn_Partner_Flag_User)
                bF = True
            Case "FrmIn_Part_Banks".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmIn_Part_Banks)
                gGridFrmIn_Part_Banks_Flag_User = True
                SetTSForGrids("FrmIn_Part_Banks", "U_IN_PART_BANKS", FrmIn_Part_Banks.FTS, FrmIn_Part_Banks.FTSColumnsCount, _
                              gGridFrmIn_Part_Banks, gGridFrmIn_Part_Banks_Flag_User)
                bF = True
            Case "FrmListPS".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmListPS)
                gGridFrmListPS_Flag_User = True
                SetTSForGrids("FrmListPS", "U_PS", FrmListPS.FTS, FrmListPS.FTSColumnsCount, _
                              gGridFrmListPS, gGridFrmListPS_Flag_User)
                bF = True
            Case "FrmOplata".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmOplata)
                gGridFrmOplata_Flag_User = True
                SetTSForGrids("FrmOplata", "U_OPLATA", FrmOplata.FTS, FrmOplata.FTSColumnsCount, _
                              gGridFrmOplata, gGridFrmOplata_Flag_User)
                bF = True
            Case "FrmOplataItogi".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmOplataItogi)
                gGridFrmOplataItogi_Flag_User = True
                SetTSForGrids("FrmOplataItogi", "ITOGI_OPLATA", FrmOplataItogi.FTS, FrmOplataItogi.FTSColumnsCount, _
                              gGridFrmOplataItogi, gGridFrmOplataItogi_Flag_User)
                bF = True
            Case "FrmPD".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmPD)
                gGridFrmPD_Flag_User = True
                SetTSForGrids("FrmPD", "U_PD", FrmPD.FTS, FrmPD.FTSColumnsCount, _
                              gGridFrmPD, gGridFrmPD_Flag_User)
                bF = True
            Case "FrmSPR_VAL_OPR".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmSPR_VAL_OPR)
                gGridFrmSPR_VAL_OPR_Flag_User = True
                SetTSForGrids("FrmSPR_VAL_OPR", "U_SPR_VAL_OPR", FrmSPR_VAL_OPR.FTS, FrmSPR_VAL_OPR.FTSColumnsCount, _
                              gGridFrmSPR_VAL_OPR, gGridFrmSPR_VAL_OPR_Flag_User)
                bF = True
            Case "FrmSPR_CONFIRM".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmSPR_CONFIRM)
                gGridFrmSPR_CONFIRM_Flag_User = True
                SetTSForGrids("FrmSPR_CONFIRM", "U_SPR_CONFIRM", FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, _
                              gGridFrmSPR_CONFIRM, gGridFrmSPR_CONFIRM_Flag_User)
                bF = True
            Case "FrmSPR_RUB".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmSPR_RUB)
                gGridFrmSPR_RUB_Flag_User = True
                SetTSForGrids("FrmSPR_RUB", "U_SPR_RUB", FrmSPR_RUB.FTS, FrmSPR_RUB.FTSColumnsCount, _
                              gGridFrmSPR_RUB, gGridFrmSPR_RUB_Flag_User)
                bF = True
            Case "FrmOBESPECH".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmOBESPECH)
                gGridFrmOBESPECH_Flag_User = True
                SetTSForGrids("FrmOBESPECH", "U_OBESPECH", FrmOBESPECH.FTS, FrmOBESPECH.FTSColumnsCount, _
                              gGridFrmOBESPECH, gGridFrmOBESPECH_Flag_User)
                bF = True
            Case "FrmKREDIT".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmKREDIT)
                gGridFrmKREDIT_Flag_User = True
                SetTSForGrids("FrmKREDIT", "U_KREDIT", FrmKREDIT.FTS, FrmKREDIT.FTSColumnsCount, _
                              gGridFrmKREDIT, gGridFrmKREDIT_Flag_User)
                bF = True
            Case "FrmISPOLNEN".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmISPOLNEN)
                gGridFrmISPOLNEN_Flag_User = True
                SetTSForGrids("FrmISPOLNEN", "U_ISPOLNEN", FrmISPOLNEN.FTS, FrmISPOLNEN.FTSColumnsCount, _
                              gGridFrmISPOLNEN, gGridFrmISPOLNEN_Flag_User)
                bF = True
            Case "FrmFiles".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmFiles)
                gGridFrmFiles_Flag_User = True
                SetTSForGrids("FrmFiles", "U_FILES", FrmFiles.FTS, FrmFiles.FTSColumnsCount, _
                              gGridFrmFiles, gGridFrmFiles_Flag_User)
                bF = True
            Case "FrmDOGOVOR".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR)
                gGridFrmDOGOVOR_Flag_User = True
                SetTSForGrids("FrmDOGOVOR", "U_DOGOVOR", FrmDOGOVOR.FTS, FrmDOGOVOR.FTSColumnsCount, _
                              gGridFrmDOGOVOR, gGridFrmDOGOVOR_Flag_User)
                bF = True
            Case "FrmDOGOVOR_Contract_PS".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR_Contract_PS)
                gGridFrmDOGOVOR_Contract_PS_Flag_User = True
                SetTSForGrids("FrmDOGOVOR_Contract_PS", "U_PS", FrmDOGOVOR_Contract.tsGridPS, FrmDOGOVOR_Contract.tsGridPSColumnsCount, _
                              gGridFrmDOGOVOR_Contract_PS, gGridFrmDOGOVOR_Contract_PS_Flag_User)
                bF = True
            Case "FrmDOGOVOR_Credit_PS".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR_Credit_PS)
                gGridFrmDOGOVOR_Credit_PS_Flag_User = True
                SetTSForGrids("FrmDOGOVOR_Credit_PS", "U_PS", FrmDOGOVOR_Credit.tsGridPS, FrmDOGOVOR_Credit.tsgridPSColumnsCount, _
                              gGridFrmDOGOVOR_Credit_PS, gGridFrmDOGOVOR_Credit_PS_Flag_User)
                bF = True
            ' The Contract and Credit payment keys both save into gGridFrmDOGOVOR_OPLATA and set
            ' the same flag, so saving either overwrites the layout seen by the other.
            Case "FrmDOGOVOR_Contract_OPLATA".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR_OPLATA)
                gGridFrmDOGOVOR_OPLATA_Flag_User = True
                SetTSForGrids("FrmDOGOVOR_Contract_OPLATA", "U_OPLATA", FrmDOGOVOR_Contract.tsGridOPLATA, FrmDOGOVOR_Contract.tsGridOPLATAColumnsCount, _
                              gGridFrmDOGOVOR_OPLATA, gGridFrmDOGOVOR_OPLATA_Flag_User)
                bF = True
            Case "FrmDOGOVOR_Credit_OPLATA".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR_OPLATA)
                gGridFrmDOGOVOR_OPLATA_Flag_User = True
                SetTSForGrids("FrmDOGOVOR_Credit_OPLATA", "U_OPLATA", FrmDOGOVOR_Credit.tsGridOPLATA, FrmDOGOVOR_Credit.tsgridOPLATAColumnsCount, _
                              gGridFrmDOGOVOR_OPLATA, gGridFrmDOGOVOR_OPLATA_Flag_User)
                bF = True
            Case "FrmDOGOVOR_Contract_SPR_CONFIRM".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR_SPR_CONFIRM)
                gGridFrmDOGOVOR_SPR_CONFIRM_Flag_User = True
                SetTSForGrids("FrmDOGOVOR_Contract_SPR_CONFIRM", "U_SPR_CONFIRM", FrmDOGOVOR_Contract.tsGridSPR_CONFIRM, FrmDOGOVOR_Contract.tsGridSPR_CONFIRMColumnsCount, _
                              gGridFrmDOGOVOR_SPR_CONFIRM, gGridFrmDOGOVOR_SPR_CONFIRM_Flag_User)
                bF = True
            Case "FrmDOGOVOR_Credit_SPR_CONFIRM".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmDOGOVOR_SPR_CONFIRM)
                gGridFrmDOGOVOR_SPR_CONFIRM_Flag_User = True
                SetTSForGrids("FrmDOGOVOR_Credit_SPR_CONFIRM", "U_SPR_CONFIRM", FrmDOGOVOR_Contract.tsGridSPR_CONFIRM, FrmDOGOVOR_Contract.tsGridSPR_CONFIRMColumnsCount, _
                              gGridFrmDOGOVOR_SPR_CONFIRM, gGridFrmDOGOVOR_SPR_CONFIRM_Flag_User)
                bF = True
            Case "FrmPS_Contract_OPLATA".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmPS_OPLATA)
                gGridFrmPS_OPLATA_Flag_User = True
                SetTSForGrids("FrmPS_Contract_OPLATA", "U_OPLATA_VBK", FrmPS_Contract_138I.tsGridOPLATA, FrmPS_Contract_138I.tsGridOPLATAColumnsCount, _
                              gGridFrmPS_OPLATA, gGridFrmPS_OPLATA_Flag_User)
                bF = True
            Case "FrmPS_Credit_OPLATA".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmPS_OPLATA)
                gGridFrmPS_OPLATA_Flag_User = True
                SetTSForGrids("FrmPS_Credit_OPLATA", "U_OPLATA_VBK", FrmPS_Credit_138I.tsGridOPLATA, FrmPS_Credit_138I.tsGridOPLATAColumnsCount, _
                              gGridFrmPS_OPLATA, gGridFrmPS_OPLATA_Flag_User)
                bF = True
            Case "FrmPS_Contract_SPR_CONFIRM".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmPS_SPR_CONFIRM)
                gGridFrmPS_SPR_CONFIRM_Flag_User = True
                SetTSForGrids("FrmPS_Contract_SPR_CONFIRM", "U_SPR_CONFIRM_VBK", FrmPS_Contract_138I.tsGridSPR_CONFIRM, FrmPS_Contract_138I.tsGridSPR_CONFIRMColumnsCount, _
                              gGridFrmPS_SPR_CONFIRM, gGridFrmPS_SPR_CONFIRM_Flag_User)
                bF = True
            Case "FrmPS_Credit_SPR_CONFIRM".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmPS_SPR_CONFIRM)
                gGridFrmPS_SPR_CONFIRM_Flag_User = True
                SetTSForGrids("FrmPS_Credit_SPR_CONFIRM", "U_SPR_CONFIRM_VBK", FrmPS_Credit_138I.tsGridSPR_CONFIRM, FrmPS_Credit_138I.tsGridSPR_CONFIRMColumnsCount, _
                              gGridFrmPS_SPR_CONFIRM, gGridFrmPS_SPR_CONFIRM_Flag_User)
                bF = True
            Case "FrmUnload_Jour".ToUpper
                SaveTSUserTuning(VELVATIX.TSGrids.gGridFrmUnload_Jour)
                gGridFrmUnload_Jour_Flag_User = True
                SetTSForGrids("FrmUnload_Jour", "U_JOURNAL_UNLOAD", FrmUnload_Jour.tsGrid, FrmUnload_Jour.tsGridColumnsCount, _
                              gGridFrmUnload_Jour, gGridFrmUnload_Jour_Flag_User)
                bF = True
            ' For an unknown key nothing is written and bF stays False.
            Case Else
                MsgBox("Ошибка! Нет описания списочной формы " & mStr.Trim & " в процедуре FrmTSGridsTuning.btnSave_Click.")
        End Select
        If bF = True Then
            MsgBox("Настройки применены.", MsgBoxStyle.Information, Me.Text)
            ' After a save the lists match the stored settings, so there is nothing left to
            ' restore.
            btnRestore.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' The reset to defaults is stored and applied at once, not just displayed; SetBtns then
    ''' updates the buttons for the rebuilt lists.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        FillLstBsDefaultAndSave()
        SetBtns()
    End Sub
    ''' <summary>
    ''' Renumbers the array from the list order. Hidden columns take the positions just before the
    ''' visible ones, and visible columns take the top positions in list order. Entries that match
    ''' no list item keep their NPP_User and Width_User.
    ''' </summary>
    Private Sub SaveTSUserTuning(ByRef pGridFrm() As TSGrids.GridFrm)
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim iCollShow As Integer = 0
        Dim iShift As Integer = CBNotVisible.Items.Count
        ' iCollShow is UBound minus the number of listed columns. Example: UBound 10, 6 visible
        ' and 2 hidden gives iCollShow 2 and iShift 2, so the hidden columns get NPP_User 2 and 3
        ' and the visible ones get 4 to 9.
        iCollShow = UBound(pGridFrm) - CBVisible.Items.Count - CBNotVisible.Items.Count
        For i = 0 To CBNotVisible.Items.Count - 1
            j = 0
            For j = 0 To UBound(pGridFrm) - 1
                ' Matching ignores case; only the list value is trimmed, MappingName is compared
                ' as stored.
                If CStr(CBNotVisible.Items.Item(i)).Trim.ToUpper = _
                    pGridFrm(j).MappingName.ToUpper Then
                    pGridFrm(j).NPP_User = i + iCollShow
                    ' Width_User 0 is what MakeLstBsUser reads as hidden on the next load.
                    pGridFrm(j).Width_User = 0
                End If
            Next j
        Next i
        i = 0
        For i = 0 To CBVisible.Items.Count - 1
            j = 0
            For j = 0 To UBound(pGridFrm) - 1
                If CStr(CBVisible.Items.Item(i)).Trim.ToUpper = _
                    pGridFrm(j).MappingName.ToUpper Then
                    ' iShift pushes every visible position past the hidden ones, so list position
                    ' 0 maps to the first slot after the hidden block.
                    pGridFrm(j).NPP_User = i + iCollShow + iShift
                    ' A column shown again after being hidden gets its default Width back; a
                    ' column that was already visible keeps its user width.
                    If pGridFrm(j).Width_User = 0 Then
                        pGridFrm(j).Width_User = pGridFrm(j).Width
                    End If
                End If
            Next j
        Next i
    End Sub
    ''' <summary>
    ''' Overwrites the user order and widths with the defaults for indices 0 to UBound-1, matching
    ''' the range MakeLstBsDefault lists; the element at the upper bound keeps its user values.
    ''' </summary>
    Private Sub SaveTSDefaultTuning(ByRef pGridFrm() As TSGrids.GridFrm)
        Dim i As Integer = 0
        For i = 0 To UBound(pGridFrm) - 1
            pGridFrm(i).NPP_User = pGridFrm(i).NPP
            pGridFrm(i).Width_User = pGridFrm(i).Width
        Next i
    End Sub

#End Region

#Region "MouseMove"
    ''' <summary>
    ''' These MouseMove handlers have empty bodies, so moving the pointer over the buttons causes no
    ''' action.
    ''' </summary>
    Private Sub btnDown_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnDown.MouseMove
    End Sub
    Private Sub btnUp_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnUp.MouseMove
    End Sub
    Private Sub BtnDownEnd_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnDownEnd.MouseMove
    End Sub
    Private Sub BtnUpBegin_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnUpBegin.MouseMove
    End Sub
    Private Sub btnLeft_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLeft.MouseMove
    End Sub
    Private Sub btnRight_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRight.MouseMove
    End Sub
    Private Sub btnLeftAll_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLeftAll.MouseMove
    End Sub
    Private Sub btnRightAll_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRightAll.MouseMove
    End Sub


#End Region

End Class
End Namespace
