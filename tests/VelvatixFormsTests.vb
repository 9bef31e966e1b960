Imports System.IO
Imports System.Reflection

''' <summary>
''' VELVATIX dialogs the first commit used but lacked, opened as their callers open them:
''' the signer of a VBK before it is printed, and the contract card as a PS card's "new contract"
''' button opens it. The user is USER1 of db/00_base.sql, logged on as FrmPassword does.
''' </summary>
Public Class VelvatixFormsTests
    Private Shared started As Boolean

    Public Sub New()
        If Not started Then
            Logon("USER1", "user1")
            started = True
        End If
    End Sub

    <Fact>
    Public Sub VbkSignerConfirmedBeforePrintingIsKeptInTheSetFile()
        Dim setFile As String = Path.Combine(Path.GetTempPath(), "velvatix_podpis_" & Guid.NewGuid().ToString("N") & ".SET")
        SetGlobal("gCCFEASETFileName", setFile)
        VELVATIX.FrmPodpisVBK.sFIOVBK = "Петров П.П."
        VELVATIX.FrmPodpisVBK.sDOLVBK = "Экономист"
        VELVATIX.FrmReportViewer.blnConfirm_Podpis_VBK = True
        VELVATIX.FrmReportViewer.blnPrint_Podpis_VBK = True
        Dim shownFio As String = Nothing
        Try
            ' As FrmListPS's "print VBK" does before printing: the user sees the saved signer and changes him.
            Using answer As New DialogAnswer(Later(
                Sub(f)
                    shownFio = Find(Of TextBox)(f, "tbFIOVBK").Text
                    Find(Of TextBox)(f, "tbFIOVBK").Text = "Иванов И.И."
                    Find(Of TextBox)(f, "tbDOLVBK").Text = "Начальник отдела валютного контроля"
                    Find(Of TextBox)(f, "tbDATEVBK").Text = "15.03.2024"
                    Find(Of Button)(f, "BtnOK").PerformClick()
                End Sub))
                Run("VELVATIX.VK", "ConfirmPodpisVBK")
            End Using

            Assert.Equal("Петров П.П.", shownFio)
            Assert.Equal("Иванов И.И.", VELVATIX.FrmPodpisVBK.sFIOVBK)
            Assert.Equal("Начальник отдела валютного контроля", VELVATIX.FrmPodpisVBK.sDOLVBK)
            Assert.Equal("15.03.2024", VELVATIX.FrmPodpisVBK.sDATEVBK)
            Assert.Equal("Иванов И.И.", CStr(Run("VELVATIX.INIFILES", "GetPrivateIni", "VK", "FIOVBK", setFile)))
            Assert.Equal("Начальник отдела валютного контроля", CStr(Run("VELVATIX.INIFILES", "GetPrivateIni", "VK", "DOLVBK", setFile)))
        Finally
            File.Delete(setFile)
        End Try
    End Sub

    <Fact>
    Public Sub NewContractFromThePsCardIsSavedAndHandedBack()
        Dim number As String = "K-" & DateTime.Now.ToString("HHmmssfff")
        ' The grids of the card keep their column settings in the SET file.
        SetGlobal("gCCFEASETFileName", Path.Combine(Path.GetTempPath(), "velvatix_dogovor.SET"))
        ' As FrmPS_Contract's "new contract" button: reset gLastAddedID, set the card's Shared fields, show it.
        Dim last As Object = GetGlobal("gLastAddedID")
        last.GetType().GetField("DOG_ID").SetValue(last, 0)
        SetGlobal("gLastAddedID", last)
        VELVATIX.FrmDOGOVOR_Contract.Priz_ADD_DOG = True
        VELVATIX.FrmDOGOVOR_Contract.Priz_ADD_NPP = True
        VELVATIX.FrmDOGOVOR_Contract.Priz_Clear_Fields = False
        VELVATIX.FrmDOGOVOR_Contract.RESIDENT_ID_Saved = 1
        VELVATIX.FrmDOGOVOR_Contract.DOG_ID_Saved = 0
        VELVATIX.FrmDOGOVOR_Contract.strVID_DOG = "1"
        Dim card As New VELVATIX.FrmDOGOVOR_Contract
        ' The message boxes on the way (the confirmation of the addition) are answered OK.
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK, DialogResult.OK)
            card.Show()
            Find(Of TextBox)(card, "tbN_KONTR").Text = number
            Find(Of TextBox)(card, "tbD_KONTR").Text = "10.01.2024"
            Dim valk As ComboBox = Find(Of ComboBox)(card, "cmbKVALK")
            valk.SelectedIndex = valk.FindStringExact("840")
            Find(Of TextBox)(card, "tbSUMK").Text = "1500"
            Find(Of TextBox)(card, "tbD_END").Text = "31.12.2024"
            Find(Of Button)(card, "btnSave").PerformClick()
            Assert.Equal("Информация добавлена.", answer.Texts.Last())
        End Using
        ' Without "clear the fields after adding" the card closes once the contract is added.
        Assert.False(card.Visible)

        last = GetGlobal("gLastAddedID")
        Dim dogId As Integer = CInt(last.GetType().GetField("DOG_ID").GetValue(last))
        Assert.True(dogId > 0)
        Assert.Equal(1, CInt(last.GetType().GetField("DOG_NPP").GetValue(last)))
        Assert.Equal(dogId, VELVATIX.FrmDOGOVOR_Contract.DOG_ID_Saved)

        ' The card of the new contract, opened for correction, reads back what was entered.
        VELVATIX.FrmDOGOVOR_Contract.Priz_ADD_DOG = False
        VELVATIX.FrmDOGOVOR_Contract.Priz_ADD_NPP = False
        VELVATIX.FrmDOGOVOR_Contract.DOG_NPP_Saved = 1
        Using edit As New VELVATIX.FrmDOGOVOR_Contract, answer As New DialogAnswer(DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.OK)
            edit.Show()
            Assert.Equal(number, Find(Of TextBox)(edit, "tbN_KONTR").Text)
            Assert.Equal("10.01.2024", Find(Of TextBox)(edit, "tbD_KONTR").Text)
            Assert.Equal("840", Find(Of ComboBox)(edit, "cmbKVALK").Text)
            Assert.Equal("31.12.2024", Find(Of TextBox)(edit, "tbD_END").Text)
            Assert.StartsWith("1", Find(Of TextBox)(edit, "tbVID_KONTR").Text)
            edit.Close()
        End Using
    End Sub

    ' A bank of a foreign partner that another user has just deleted, opened for correction from the list: the card
    ' says so and closes, and its ShowDialog returns.
    <Fact>
    Public Sub DeletedPartnerBankOpenedForCorrectionSaysSoAndCloses()
        VELVATIX.FrmIn_Part_BanksD.Priz_ADD = False
        VELVATIX.FrmIn_Part_BanksD.PARTNER_ID_Saved = 1
        VELVATIX.FrmIn_Part_BanksD.ID_Saved = 987654
        ' The message box is answered; the card is left to close itself.
        Dim ok As Action(Of Form) = Sub(f) If Not TypeOf f Is VELVATIX.FrmIn_Part_BanksD Then f.DialogResult = DialogResult.OK
        Dim card As New VELVATIX.FrmIn_Part_BanksD
        Using answer As New DialogAnswer(ok, ok)
            Dim took As Stopwatch = Stopwatch.StartNew()
            card.ShowDialog()
            Assert.Contains("Банк Иностранного контрагента не найден. Обновите список Банков Иностранного контрагента.", answer.Texts)
            Assert.True(took.Elapsed.TotalSeconds < 20)
        End Using
        card.Dispose()
    End Sub

    ' Mono scales a window of AutoScaleBaseSize as it loads. Each form with tab pages is shown (with no
    ' participant or record chosen most say so and close, scaled all the same); every control of each page lies inside
    ' its page.
    <Fact>
    Public Sub TabPagesKeepTheirControlsInsideWhenTheWindowIsScaled()
        Dim outside As New List(Of String)
        For Each f As Form In {New VELVATIX.FrmRaspOplataOplata, New VELVATIX.FrmRaspOplataSPR_CONFIRM, New VELVATIX.FrmRaspSPR_CONFIRMOplata,
                               New VELVATIX.FrmDOGOVOR_Contract, New VELVATIX.FrmDOGOVOR_Credit, New VELVATIX.FrmOplataD,
                               New VELVATIX.FrmPS_Contract, New VELVATIX.FrmPS_Contract_138I, New VELVATIX.FrmPS_Credit,
                               New VELVATIX.FrmPS_Credit_138I, New VELVATIX.FrmSPR_RUBD, New VELVATIX.FrmSPR_VAL_OPRD,
                               New VELVATIX.FrmSPR_VAL_OPRD_138I, New VELVATIX.FrmSPR_CONFIRMD, New VELVATIX.FrmTunerOplataD,
                               New VELVATIX.FrmTunerSPR_CONFIRMD}
            Dim pages As New List(Of Control), found As New Queue(Of Control)({f})
            Do While found.Count > 0
                Dim c As Control = found.Dequeue()
                If TypeOf c Is TabPage Then pages.Add(c)
                For Each k As Control In c.Controls
                    found.Enqueue(k)
                Next
            Loop
            Dim placed = pages.SelectMany(Function(p) p.Controls.Cast(Of Control)().Select(Function(k) (Page:=p, Control:=k))).ToList()
            Using answer As New DialogAnswer(DialogResult.OK)
                f.Show()
            End Using
            outside.AddRange(placed.Where(Function(x) Not x.Page.ClientRectangle.Contains(x.Control.Bounds)).Select(Function(x) f.Name & " " & x.Control.Name))
            f.Dispose()
        Next
        Assert.Empty(outside)
    End Sub
End Class
