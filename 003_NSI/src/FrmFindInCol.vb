' Handles the search dialog. Both direction buttons reject blank or whitespace-only text, then
' call MakeFind with a direction flag. MakeFind chooses the target grid from the global
' strLastMDIForm, which each list form sets from its Tag when it is activated, and passes that
' form's shared FGrid and row counter to FindInColNew. A False result, or a form name that matches
' no branch, ends in a single not-found message.
Imports System.Data.SqlClient

Public Class FrmFindInCol

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    '-----------------------
    ' ПОИСК ДАЛЕЕ ПО ТЕКСТУ
    '-----------------------
#Region " Поиск далее по тексту "
    Private Sub btnFindDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindDown.Click
        ' Trimming is only used to test for content. MakeFind later searches for the untrimmed
        ' text, so leading or trailing spaces still take part in the match.
        If Len(Trim(tbFindText.Text)) = 0 Then
            MsgBox("Контекст поиска не указан.", vbOKOnly + vbInformation, Me.Text)
            tbFindText.Focus()
            Exit Sub
        End If
        ' Passing True as dirDown requests the downward search.
        MakeFind(True)
    End Sub
#End Region 'Поиск далее по тексту

    '------------------------
    ' ПОИСК ВЫШЕ ПО ТЕКСТУ
    '------------------------
#Region " Поиск выше по тексту "
    Private Sub btnFindUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindUp.Click
        ' This is the same blank check as the downward button, written with String methods instead
        ' of Len and Trim; both treat whitespace-only input as empty.
        If tbFindText.Text.Trim.Length = 0 Then
            MsgBox("Контекст поиска не указан.", vbOKOnly + vbInformation, Me.Text)
            tbFindText.Focus()
            Exit Sub
        End If
        MakeFind(False)
    End Sub
#End Region 'Поиск выше по тексту

    '-------------------------
    Private Sub MakeFind(ByVal dirDown As Boolean)
        ' Ffound starts as False, so when strLastMDIForm names none of the forms below, no search
        ' runs and the not-found message is shown.
        Dim Ffound As Boolean
        Dim CurForm As String
        ' The stored name is trimmed and both sides of every comparison are upper-cased, so "
        ' frmbik " still selects the FrmBIK branch. A form is reachable here only if its Tag holds
        ' its own class name.
        CurForm = [GLOBAL].strLastMDIForm.ToString.Trim.ToUpper

        ' Every branch passes the same text, direction and checkbox state; only the grid and its
        ' row counter differ. A new searchable form therefore needs its own branch with its shared
        ' FGrid and counter.
        If CurForm = "FrmSWIFT".ToUpper Then
            ' Форма SWIFT
            Ffound = FindInColNew(FrmSWIFT.FGrid, SWIFTCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmBIK".ToUpper Then
            ' Форма BIK
            Ffound = FindInColNew(FrmBIK.FGrid, BIKCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmKTAM".ToUpper Then
            ' Форма KTAM
            Ffound = FindInColNew(FrmKTAM.FGrid, KTAMCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmOKSMT".ToUpper Then
            ' Форма OKSMT
            Ffound = FindInColNew(FrmOKSMT.FGrid, OKSMTCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmVALW".ToUpper Then
            ' Форма VALW
            Ffound = FindInColNew(FrmVALW.FGrid, VALWCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmVALUTA".ToUpper Then
            ' Форма VALUTA
            Ffound = FindInColNew(FrmVALUTA.FGrid, VALUTACount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmVIDOP".ToUpper Then
            ' Форма VIDOP
            Ffound = FindInColNew(FrmVIDOP.FGrid, VIDOPCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmVIDOB".ToUpper Then
            ' Форма VIDOB
            Ffound = FindInColNew(FrmVIDOB.FGrid, VIDOBCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmPOGASHEN".ToUpper Then
            ' Форма POGASHEN
            Ffound = FindInColNew(FrmPOGASHEN.FGrid, POGASHENCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmConfirm_Doc".ToUpper Then
            ' Форма Confirm_Doc
            Ffound = FindInColNew(FrmConfirm_Doc.FGrid, CONFIRM_DOCCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmIZMEN_ZADOL".ToUpper Then
            ' Форма IZMEN_ZADOL
            Ffound = FindInColNew(FrmIZMEN_ZADOL.FGrid, IZMEN_ZADOLCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmLIBOR".ToUpper Then
            ' Форма LIBOR
            Ffound = FindInColNew(FrmLIBOR.FGrid, LIBORCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmVID_USLUG".ToUpper Then
            ' Форма VID_USLUG
            Ffound = FindInColNew(FrmVID_USLUG.FGrid, VID_USLUGCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        ElseIf CurForm = "FrmVID_KONTR".ToUpper Then
            ' Форма VID_KONTR
            Ffound = FindInColNew(FrmVID_KONTR.FGrid, VID_KONTRCount, 0, tbFindText.Text, dirDown, ChkRegistr.Checked)
        End If
        ' This reports failure both when a search ran and found nothing and when no branch
        ' matched.
        If Ffound = False Then
            MsgBox("Информация не найдена." & vbCrLf & _
                    "Проверьте контекст поиска.", vbOKOnly + vbInformation, Me.Text)
        End If

    End Sub
End Class
