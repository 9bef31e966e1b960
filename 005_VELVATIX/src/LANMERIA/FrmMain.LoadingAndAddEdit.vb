' Opens the main window's work for the current user and resident: it fills the resident and
' payment passport combo boxes, reloads the open list forms and opens the add or edit dialog for
' whichever list form was used last. Every database read opens the shared connection
' [GLOBAL].gConString, fills a DataSet from a stored procedure and closes the connection in
' Finally, so that connection must be closed whenever these methods are entered. Each combo box
' list is held as parallel combo boxes, one for the names and others for the IDs, which the
' Position_ methods keep on the same index. Load_All_ForResident passes either 0 or the IDs read
' through VELVATIX.REFRESH, depending on Priz_Refresh, so a refresh can restore each form's
' current row. ButtonAddClick and ButtonEditClick dispatch on strLastMDIForm, set the dialog's
' shared fields and then show it modally.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data 'Подключение пространства имён
Imports System.Data.SqlClient
Imports System.Math
Imports System.Convert

Namespace VELVATIX
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region "Вспомогательные процедуры"


    ''' <summary>
    ''' Fills the resident name combo and its parallel ID combo with the user's residents whose
    ''' program key passes both checks. A row is added to both combos or to neither, so index i
    ''' names the same resident in each. For example, rows A (result 0), B (result 2) and C (result
    ''' 1) give names [A, C] and IDs [idA, idC], with one message for B and one for C.
    ''' </summary>
    Private Sub Load_CmbResidents()
        Dim strSQL As String

        Dim ds As New DataSet()
        Dim adapter As SqlDataAdapter
        Dim iTmp As Integer

        ' Both lists are cleared together so that they start empty and aligned before any row is
        ' added.
        FCmbResidents.Items.Clear()
        FCmbRESIDENT_ID.Items.Clear()

        ' Open sits inside Try, so a failure to connect reaches the Catch and shows the error text
        ' instead of propagating.
        Try
            [GLOBAL].gConString.Open()
            strSQL = "EXECUTE U_RESIDENTS_SELECT_BY_USER_ID " & _
                    "        @USER_ID = @USER_ID"
            ' The user name is sent as a SqlParameter rather than joined into the SQL text.
            adapter = New SqlDataAdapter(strSQL, [GLOBAL].gConString)
            adapter.SelectCommand.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName & ""))
            adapter.Fill(ds)
            ' Rows are read in the order the procedure returns them, and that becomes the order of
            ' both combo boxes.
            For iTmp = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                ' The key and INN are trimmed before the check, so padding stored in the table
                ' does not affect it. A row that fails this check is never added and gets its own
                ' "wrong key" message in the Else branch.
                If CheckKey(ds.Tables(0).Rows(iTmp)("KEY_PRG").ToString.Trim, ds.Tables(0).Rows(iTmp)("INN").ToString.Trim) Then

                    ' The -99 default is overwritten on the next line. A result outside 0 to 4
                    ' matches no Case, so the resident is skipped with no message.
                    Dim ExpariedResult As Integer = -99
                    ExpariedResult = CheckKeyExparied(ds.Tables(0).Rows(iTmp)("KEY_PRG").ToString.Trim, ds.Tables(0).Rows(iTmp)("INN").ToString.Trim)

                    ' Only results 0 and 1 add the resident. Results 2, 3 and 4 show a message and
                    ' leave the row out, so that resident cannot be chosen.
                    Select Case ExpariedResult
                        Case 0 'OK
                            FCmbResidents.Items.Add(ds.Tables(0).Rows(iTmp).Item("NAMER"))
                            FCmbRESIDENT_ID.Items.Add(ds.Tables(0).Rows(iTmp).Item("RESIDENT_ID"))
                        ' Same additions as Case 0, plus an expired-key warning. Because the rows
                        ' are added before MsgError, the resident is already in both lists while
                        ' the message is shown.
                        Case 1 'OK - нужно предупредить.
                            FCmbResidents.Items.Add(ds.Tables(0).Rows(iTmp).Item("NAMER"))
                            FCmbRESIDENT_ID.Items.Add(ds.Tables(0).Rows(iTmp).Item("RESIDENT_ID"))
                            MsgError("Внимание!" & vbCrLf & vbCrLf & _
                                     "Истёк срок действия ключа программного средства для" & vbCrLf & _
                                     ds.Tables(0).Rows(iTmp).Item("NAMER").ToString & "." & vbCrLf & vbCrLf & _
                                     "Пожалуйста, обратитесь в отдел по работе с клиентами NORRONIX." _
                                    , "Сообщение")
                        ' Results 2 and 3 differ only in the wording of the message (ordinary key
                        ' or demonstration key). Result 4 reports a key that could not be decoded.
                        Case 2 'ERROR
                            MsgError("Внимание!" & vbCrLf & vbCrLf & _
                                     "Истёк срок действия ключа программного средства для" & vbCrLf & _
                                     ds.Tables(0).Rows(iTmp).Item("NAMER").ToString & "." & vbCrLf & vbCrLf & _
                                     "Пожалуйста, обратитесь в отдел по работе с клиентами NORRONIX." _
                                    , "Сообщение")
                        Case 3 'ERROR
                            MsgError("Внимание!" & vbCrLf & vbCrLf & _
                                     "Истёк срок действия демонстрационного ключа программного средства для" & vbCrLf & _
                                     ds.Tables(0).Rows(iTmp).Item("NAMER").ToString & "." & vbCrLf & vbCrLf & _
                                     "Пожалуйста, обратитесь в отдел по работе с клиентами NORRONIX." _
                                    , "Сообщение")
                        Case 4 'ERROR
                            MsgError("Внимание!" & vbCrLf & vbCrLf & _
                                     "Ошибка при декодировании ключа программного средства для" & vbCrLf & _
                                     ds.Tables(0).Rows(iTmp).Item("NAMER").ToString & "." & vbCrLf & vbCrLf & _
                                     "Пожалуйста, обратитесь в отдел по работе с клиентами NORRONIX." _
                                     , "Сообщение")
                    End Select

                Else
                    ' Reached when CheckKey returns False, before the expiry check is made.
                    MsgError("Внимание!" & vbCrLf & vbCrLf & _
                                     "Неверный ключ программного средства для" & vbCrLf & _
                                     ds.Tables(0).Rows(iTmp).Item("NAMER").ToString & "." & vbCrLf & vbCrLf & _
                                     "Пожалуйста, обратитесь в отдел по работе с клиентами NORRONIX." _
                                    , "Сообщение")
                End If
            Next

        Catch ex As Exception
            ' Any failure (connection, procedure or a missing column) stops the loop at that
            ' point. Rows added before the failure stay in both lists, and the Finally block still
            ' closes the connection.
            MsgError("Ошибка чтения информации из таблицы U_RESIDENTS." & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
            Exit Sub
        Finally
            [GLOBAL].gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Asks the user to confirm the exit. Only on OK does it copy the window's size, position and
    ''' state into [GLOBAL] and call SaveAndExit. On Cancel nothing is stored and the application
    ''' keeps running.
    ''' </summary>
    Private Sub QuestBeforeExit()
        'Вопрос перед выходом из приложения
        Dim response As Integer
        ' """".Substring(0, 1) is a string holding one double quote, so the application name
        ' appears in quotes. DefaultButton2 makes Cancel the default, so pressing Enter does not
        ' exit.
        response = MsgBox("Вы действительно хотите выйти из приложения " & """".Substring(0, 1) & "Валютный контроль Участника ВЭД" & """".Substring(0, 1) & " ?", MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Me.Text)
        ' MsgBox returns the value of the button pressed, which is compared here with
        ' MsgBoxResult.Ok.
        If response = MsgBoxResult.Ok Then

            [GLOBAL].sStartWight = CStr(Me.Width)
            [GLOBAL].sStartHeight = CStr(Me.Height)
            [GLOBAL].s_Top = CStr(Me.Top)
            [GLOBAL].s_Left = CStr(Me.Left)
            ' The window state is saved as a code: "2" for maximized, "0" for minimized and "1"
            ' for every other state.
            If WindowState = FormWindowState.Maximized Then
                [GLOBAL].s_WinStatus = "2"
            ElseIf WindowState = FormWindowState.Minimized Then
                [GLOBAL].s_WinStatus = "0"
            Else
                [GLOBAL].s_WinStatus = "1"
            End If

            ' All the [GLOBAL] values above are set before this call, so they hold the current
            ' window geometry when SaveAndExit runs.
            SaveAndExit()
        End If
    End Sub


#End Region

#Region "Загрузка форм"


    ''' <summary>
    ''' These Run methods never create the form, so the field must already hold an instance. Setting
    ''' MdiParent, then Show and Activate, brings an open form to the front instead of opening a
    ''' second copy.
    ''' SendToBack comes between them: Mono activates a form shown again before its window is mapped,
    ''' so that window would stay behind the others although the form counts as the front one.
    ''' </summary>
    Private Sub RunFrmBanks()
        FFrmBanks.MdiParent = Me
        FFrmBanks.Show()
        FFrmBanks.SendToBack()
        FFrmBanks.Activate()
    End Sub


    Private Sub RunFrmUpolnom()
        FFrmUpolnom.MdiParent = Me
        FFrmUpolnom.Show()
        FFrmUpolnom.SendToBack()
        FFrmUpolnom.Activate()
    End Sub

    Private Sub RunFrmScheta()
        FFrmScheta.MdiParent = Me
        FFrmScheta.Show()
        FFrmScheta.SendToBack()
        FFrmScheta.Activate()
    End Sub

    Private Sub RunFrmIn_Partner()
        FFrmIn_Partner.MdiParent = Me
        FFrmIn_Partner.Show()
        FFrmIn_Partner.SendToBack()
        FFrmIn_Partner.Activate()
    End Sub

    Private Sub RunFrmIn_Part_Banks()
        FFrmIn_Part_Banks.MdiParent = Me
        FFrmIn_Part_Banks.Show()
        FFrmIn_Part_Banks.SendToBack()
        FFrmIn_Part_Banks.Activate()
    End Sub

    Private Sub RunFrmDOGOVOR()
        FFrmDOGOVOR.MdiParent = Me
        FFrmDOGOVOR.Show()
        FFrmDOGOVOR.SendToBack()
        FFrmDOGOVOR.Activate()
    End Sub

    Private Sub RunFrmListPS()
        FFrmListPS.MdiParent = Me
        FFrmListPS.Show()
        FFrmListPS.SendToBack()
        FFrmListPS.Activate()
    End Sub

    ''' <summary>
    ''' The totals form gets this window as its MDI parent as well, but only the payments form is
    ''' shown, sent back and activated here.
    ''' </summary>
    Private Sub RunFrmOplata()
        FFrmOplataItogi.MdiParent = Me 'Нужно чтобы форма строилась (загружались данные, устанавливались подсвеченные строки, выбирались зарег. нарушения и пр. !!!
        FFrmOplata.MdiParent = Me
        FFrmOplata.Show()
        FFrmOplata.SendToBack()
        FFrmOplata.Activate()
    End Sub

    Private Sub RunFrmFiles()
        FFrmFiles.MdiParent = Me
        FFrmFiles.Show()
        FFrmFiles.SendToBack()
        FFrmFiles.Activate()
    End Sub

    Private Sub RunFrmSPR_VAL_OPR()
        FFrmSPR_VAL_OPR.MdiParent = Me
        FFrmSPR_VAL_OPR.Show()
        FFrmSPR_VAL_OPR.SendToBack()
        FFrmSPR_VAL_OPR.Activate()
    End Sub

    Private Sub RunFrmSPR_CONFIRM()
        FFrmSPR_CONFIRM.MdiParent = Me
        FFrmSPR_CONFIRM.Show()
        FFrmSPR_CONFIRM.SendToBack()
        FFrmSPR_CONFIRM.Activate()
    End Sub

    Private Sub RunFrmSPR_RUB()
        FFrmSPR_RUB.MdiParent = Me
        FFrmSPR_RUB.Show()
        FFrmSPR_RUB.SendToBack()
        FFrmSPR_RUB.Activate()
    End Sub

    Private Sub RunFrmOBESPECH()
        FFrmOBESPECH.MdiParent = Me
        FFrmOBESPECH.Show()
        FFrmOBESPECH.SendToBack()
        FFrmOBESPECH.Activate()
    End Sub

    Private Sub RunFrmKREDIT()
        FFrmKREDIT.MdiParent = Me
        FFrmKREDIT.Show()
        FFrmKREDIT.SendToBack()
        FFrmKREDIT.Activate()
    End Sub

    Private Sub RunFrmISPOLNEN()
        FFrmISPOLNEN.MdiParent = Me
        FFrmISPOLNEN.Show()
        FFrmISPOLNEN.SendToBack()
        FFrmISPOLNEN.Activate()
    End Sub


#End Region


    ''' <summary>
    ''' Reloads the data views that depend on the current resident. When Priz_Refresh is False each
    ''' view gets 0. When it is True each view gets the ID of its current row, read through
    ''' VELVATIX.REFRESH before that view reloads. The banks, foreign partners and partner banks
    ''' views are reloaded only on a refresh. The payments, currency operations, settlement forms
    ''' and contracts views are skipped while their intFiltr holds the values tested below.
    ''' </summary>
    Public Sub Load_All_ForResident()

        ' On a fresh load the last added account ID is reset to 0, so no account from the previous
        ' resident is carried over. A refresh keeps it.
        If Priz_Refresh = False Then
            [GLOBAL].gLastAddedID.SCHET_ID = 0

        End If


        'План счетов (таблица Q_SCHET)-------------------------------------
        If Priz_Refresh = False Then
            ' Load_Grid is called through the form types, not the FFrm instances that the Run
            ' methods show, so it relies on members those types share.
            FrmListPS.Load_Grid(0)
        Else
            ' On a refresh the current PS_ID is read before the grid reloads, so the ID passed in
            ' is the one selected before the reload.
            FrmListPS.Load_Grid(VELVATIX.REFRESH.GetCurPS_ID)
        End If

        'Программные средства (таблица Q_PS)-------------------------------------
        If Priz_Refresh = False Then
            Load_CmbPS(0)
        Else
            ' The combo's current PS_ID is read here, before Load_CmbPS clears the combo, so the
            ' selection can be found again after the refill.
            Load_CmbPS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb)
        End If

        'Счета (таблица Q_SCHET)-------------------------------------
        If Priz_Refresh = False Then
            FrmScheta.Load_Grid(0)
        Else
            FrmScheta.Load_Grid(VELVATIX.REFRESH.GetCurSCHET_ID)
        End If

        'Справочник банков-------------------------------------
        If Priz_Refresh = True Then
            FrmBanks.Load_Grid(VELVATIX.REFRESH.GetCurBANK_ID)
        End If

        'Расширение полномочий резидентов-------------------------------------
        If Priz_Refresh = False Then
            FrmUpolnomR.Load_Grid(0)
        Else
            FrmUpolnomR.Load_Grid(VELVATIX.REFRESH.GetCurUPOLNOMR_ID)
        End If

        'Иностранные партнеры-------------------------------------
        If Priz_Refresh = True Then
            FrmIn_Partner.Load_Grid(VELVATIX.REFRESH.GetCurPARTNER_ID)
        End If

        'Банки иностранных партнеров-------------------------------------
        If Priz_Refresh = True Then
            FrmIn_Part_Banks.Load_Cmb(VELVATIX.REFRESH.GetCurPARTNER_ID_From_Cmb)
        End If


        'Оплаты согласно договорам-------------------------------------
        'Таблица Q_OPL
        If Not FrmOplata.intFiltr = 1 Then
            If Priz_Refresh = False Then
                FrmOplata.Load_Grid(0)

            Else
                FrmOplata.Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID)
            End If
        End If


        'Кодовая таблица вал.операций-------------------------------------
        If Not FrmSPR_VAL_OPR.intFiltr = 3 Then
            If Priz_Refresh = False Then
                FrmSPR_VAL_OPR.Load_Cmb(0)
            Else
                FrmSPR_VAL_OPR.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID_From_Cmb)
            End If
        End If


        'Кодовая таблица форм расчетов-------------------------------------
        If Not FrmSPR_RUB.intFiltr = 3 Then
            If Priz_Refresh = False Then
                FrmSPR_RUB.Load_Cmb(0)
            Else
                FrmSPR_RUB.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_RUB_ID_From_Cmb)
            End If
        End If


        'Все договора-------------------------------------
        If Not (FrmDOGOVOR.intFiltr = 3 Or FrmDOGOVOR.intFiltr = 8) Then
            If Priz_Refresh = False Then
                FrmDOGOVOR.Load_Cmb(0)
            Else
                FrmDOGOVOR.Load_Cmb(VELVATIX.REFRESH.GetCurDOGOVOR_ID_From_Cmb)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refills the three parallel PS combo boxes (number, ID and PRIZ_138 flag) for the current
    ''' resident and then selects pPS_ID. If the ID is 0 or not in the list, Position_InCmbPS
    ''' selects the first entry. For example, IDs [4, 9] with pPS_ID 9 select index 1, and pPS_ID 0
    ''' selects index 0.
    ''' </summary>
    Public Shared Sub Load_CmbPS(ByVal pPS_ID As Integer)
        Dim strSQL As String

        Dim ds As New DataSet()
        Dim adapter As SqlDataAdapter
        Dim iTmp As Integer

        ' All three combos are cleared and refilled row by row in the same loop, which keeps their
        ' indexes aligned.
        FCmbPS.Items.Clear()
        FCmbPS_ID.Items.Clear()
        FCmbPS_PRIZ_138.Items.Clear()

        ' Clearing the Text stops the early exit in Position_InCmbPS from matching an ID left over
        ' from the previous list. Without it, asking again for the same PS_ID would return before
        ' any index is selected in the new lists.
        FCmbPS_ID.Text = "" '!!!

        Try
            ' Open is inside Try, so a failed connection is reported by the Catch below like any
            ' other read error.
            [GLOBAL].gConString.Open()
            ' The resident ID is placed into the SQL text as a number rather than passed as a
            ' parameter.
            strSQL = "EXECUTE U_PS_SELECT " & _
                     "        @RESIDENT_ID = " & VELVATIX.REFRESH.GetCurRESIDENT_ID.ToString
            adapter = New SqlDataAdapter(strSQL, gConString)
            adapter.Fill(ds)
            For iTmp = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                FCmbPS.Items.Add(ds.Tables(0).Rows(iTmp).Item("N_PS"))
                FCmbPS_ID.Items.Add(ds.Tables(0).Rows(iTmp).Item("PS_ID"))
                FCmbPS_PRIZ_138.Items.Add(ds.Tables(0).Rows(iTmp).Item("PRIZ_138"))
            Next

        Catch ex As Exception
            MsgError("Ошибка чтения информации из таблицы U_PS." & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
            ' On an error the method returns before positioning, so the combos stay empty or
            ' partly filled with nothing selected. The Finally block still runs and closes the
            ' connection first.
            Exit Sub
        Finally
            [GLOBAL].gConString.Close()
        End Try

        ' Positioning runs only after a successful fill and after the connection is closed.
        Position_InCmbPS(pPS_ID)

    End Sub

    ''' <summary>
    ''' Selects intID in the PS combos by looking up its text in the ID combo and giving all three
    ''' combos that index. If the ID is not found it falls back to the first row. If the ID combo is
    ''' empty it does nothing.
    ''' </summary>
    Public Shared Sub Position_InCmbPS(ByVal intID As Integer)
        'Устанавливаем фокус в таблице на указанную запись
        If FCmbPS_ID.Items.Count > 0 Then

            ' If the ID combo already shows intID, the selection is kept and no index is set
            ' again.
            If FCmbPS_ID.Text.Trim = intID.ToString Then Exit Sub
            ' FindStringExact compares the whole item text, so 12 matches the item "12" but not
            ' "120". Its -1 result means the ID is not in the list.
            If FCmbPS_ID.FindStringExact(intID.ToString) = -1 Then
                FCmbPS.SelectedIndex = 0
            Else
                FCmbPS.SelectedIndex = FCmbPS_ID.FindStringExact(intID.ToString)
            End If

            ' The ID and flag combos copy the name combo's index, so all three point to the same
            ' row. This depends on all three having been filled in the same order.
            FCmbPS_ID.SelectedIndex = FCmbPS.SelectedIndex
            FCmbPS_PRIZ_138.SelectedIndex = FCmbPS.SelectedIndex

        End If


    End Sub

    ''' <summary>
    ''' Works like Position_InCmbPS for the two resident combos: it selects the row whose ID is
    ''' intID, falls back to the first row when the ID is missing, and does nothing when the list is
    ''' empty.
    ''' </summary>
    Public Shared Sub Position_InCmbRESIDENTS(ByVal intID As Integer)
        'Устанавливаем фокус в таблице на указанную запись
        If FCmbRESIDENT_ID.Items.Count > 0 Then

            If FCmbRESIDENT_ID.Text.Trim = intID.ToString Then Exit Sub
            If FCmbRESIDENT_ID.FindStringExact(intID.ToString) = -1 Then
                FCmbResidents.SelectedIndex = 0
            Else
                FCmbResidents.SelectedIndex = FCmbRESIDENT_ID.FindStringExact(intID.ToString)
            End If

            FCmbRESIDENT_ID.SelectedIndex = FCmbResidents.SelectedIndex

        End If


    End Sub

    ''' <summary>
    ''' Opens the add dialog for the list form recorded in strLastMDIForm. Each dialog is created
    ''' new, its shared fields are set (the add flag, and for some dialogs the current resident,
    ''' partner or PS ID), and it is shown modally, so this method returns only after the dialog
    ''' closes.
    ''' </summary>
    Public Shared Sub ButtonAddClick()

        Dim strLastMDIForm_Upper As String
        ' The name is trimmed and upper-cased, and each literal below is upper-cased too, so the
        ' match ignores case and surrounding spaces.
        strLastMDIForm_Upper = strLastMDIForm.Trim.ToUpper

        If strLastMDIForm_Upper = "FrmBanks".ToUpper Then
            Dim FFrmBankD As FrmBankD
            FFrmBankD = New FrmBankD
            ' Priz_ADD and the *_Saved values are set through the dialog type, not the new
            ' instance, and before ShowDialog. The dialog therefore already has them when it
            ' opens.
            FrmBankD.Priz_ADD = True
            '-----------------Открываем диалоговую форму-------------
            FFrmBankD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmUpolnomR".ToUpper Then
            Dim FFrmUpolnomRD As FrmUpolnomRD
            FFrmUpolnomRD = New FrmUpolnomRD
            FrmUpolnomRD.Priz_ADD = True
            FrmUpolnomRD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmUpolnomRD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmIn_Partner".ToUpper Then
            Dim FFrmIn_PartnerD As FrmIn_PartnerD
            FFrmIn_PartnerD = New FrmIn_PartnerD
            FrmIn_PartnerD.Priz_ADD = True
            '-----------------Открываем диалоговую форму-------------
            FFrmIn_PartnerD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmIn_Part_Banks".ToUpper Then
            Dim FFrmIn_Part_BanksD As FrmIn_Part_BanksD
            FFrmIn_Part_BanksD = New FrmIn_Part_BanksD
            FrmIn_Part_BanksD.Priz_ADD = True
            FrmIn_Part_BanksD.PARTNER_ID_Saved = VELVATIX.REFRESH.GetCurPARTNER_ID_From_Cmb
            '-----------------Открываем диалоговую форму-------------
            FFrmIn_Part_BanksD.ShowDialog()


        ElseIf strLastMDIForm_Upper = "FrmScheta".ToUpper Then
            Dim FFrmSchetaD As FrmSchetaD
            FFrmSchetaD = New FrmSchetaD
            FrmSchetaD.Priz_ADD = True
            FrmSchetaD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmSchetaD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmListPS".ToUpper Then
            ' The PS, contracts and confirmation lists open a selection dialog (the _Q and _Q_VID
            ' forms) rather than an edit dialog, and set no Priz_ADD here.
            Dim FFrmPS_Q As FrmPS_Q
            FFrmPS_Q = New FrmPS_Q
            '-----------------Открываем диалоговую форму-------------
            FFrmPS_Q.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmOplata".ToUpper Then
            Dim FFrmOplataD As FrmOplataD
            FFrmOplataD = New FrmOplataD
            FrmOplataD.Priz_ADD = True
            FrmOplataD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmOplataD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmSPR_VAL_OPR".ToUpper Then
            Dim FFrmSPR_VAL_OPR_Q As FrmSPR_VAL_OPR_Q
            FFrmSPR_VAL_OPR_Q = New FrmSPR_VAL_OPR_Q
            ' qDel is set to False on the shared member before the selection dialog opens. The
            ' settlement forms branch below does the same.
            FrmSPR_VAL_OPR_Q.qDel = False
            '-----------------Открываем диалоговую форму-------------
            FFrmSPR_VAL_OPR_Q.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmSPR_RUB".ToUpper Then
            Dim FFrmSPR_RUB_Q As FrmSPR_RUB_Q
            FFrmSPR_RUB_Q = New FrmSPR_RUB_Q
            FrmSPR_RUB_Q.qDel = False
            '-----------------Открываем диалоговую форму-------------
            FFrmSPR_RUB_Q.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmSPR_CONFIRM".ToUpper Or strLastMDIForm_Upper = "FrmPD".ToUpper Then
            Dim FFrmSPR_CONFIRM_Q As FrmSPR_CONFIRM_Q
            FFrmSPR_CONFIRM_Q = New FrmSPR_CONFIRM_Q
            '-----------------Открываем диалоговую форму-------------
            FFrmSPR_CONFIRM_Q.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmOBESPECH".ToUpper Then
            Dim FFrmOBESPECHD As FrmOBESPECHD
            FFrmOBESPECHD = New FrmOBESPECHD
            FrmOBESPECHD.Priz_ADD = True
            FrmOBESPECHD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            ' For collateral, credit and execution records, the PS is taken from the PS combo's
            ' current entry, so a new record belongs to the PS selected there.
            FrmOBESPECHD.PS_ID_Saved = VELVATIX.REFRESH.GetCurPS_ID_From_Cmb
            '-----------------Открываем диалоговую форму-------------
            FFrmOBESPECHD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmKREDIT".ToUpper Then
            Dim FFrmKREDITD As FrmKREDITD
            FFrmKREDITD = New FrmKREDITD
            FrmKREDITD.Priz_ADD = True
            FrmKREDITD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            FrmKREDITD.PS_ID_Saved = VELVATIX.REFRESH.GetCurPS_ID_From_Cmb
            '-----------------Открываем диалоговую форму-------------
            FFrmKREDITD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmISPOLNEN".ToUpper Then
            Dim FFrmISPOLNEND As FrmISPOLNEND
            FFrmISPOLNEND = New FrmISPOLNEND
            FrmISPOLNEND.Priz_ADD = True
            FrmISPOLNEND.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            FrmISPOLNEND.PS_ID_Saved = VELVATIX.REFRESH.GetCurPS_ID_From_Cmb
            '-----------------Открываем диалоговую форму-------------
            FFrmISPOLNEND.ShowDialog()


        ElseIf strLastMDIForm_Upper = "FrmFiles".ToUpper Then
            Dim FFrmFilesD As FrmFilesD
            FFrmFilesD = New FrmFilesD
            FrmFilesD.Priz_ADD = True
            FrmFilesD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmFilesD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmDOGOVOR".ToUpper Then
            Dim FFrmDOGOVOR_Q_VID As FrmDOGOVOR_Q_VID
            FFrmDOGOVOR_Q_VID = New FrmDOGOVOR_Q_VID
            '-----------------Открываем диалоговую форму-------------
            FFrmDOGOVOR_Q_VID.ShowDialog()
        Else
            'Вывод сообщения об ошибке
            MsgBox("Ошибка! Нет обработки режима добавления для списочной формы " & strLastMDIForm.Trim & " в процедуре FrmMain.ButtonAddClick.")

        End If

    End Sub


    ''' <summary>
    ''' Opens the edit dialog for the current row of the list form recorded in strLastMDIForm. The
    ''' dialog's shared flags are set to False, the IDs of the current row and its owners are passed
    ''' in, and the dialog is shown modally. Edit_138I is tried first and can take over the whole
    ''' click.
    ''' </summary>
    Public Shared Sub ButtonEditClick()

        Dim strLastMDIForm_Upper As String
        strLastMDIForm_Upper = strLastMDIForm.Trim.ToUpper
        ' When Edit_138I returns True it has handled this form, so none of the branches below run.
        If Edit_138I(strLastMDIForm_Upper) Then Exit Sub

        If strLastMDIForm_Upper = "FrmBanks".ToUpper Then
            Dim FFrmBankD As FrmBankD
            FFrmBankD = New FrmBankD
            FrmBankD.Priz_ADD = False
            ' ID_Saved names the row to edit. It is read from VELVATIX.REFRESH just before the
            ' dialog opens, so it is the row selected at the moment of the click.
            FrmBankD.ID_Saved = VELVATIX.REFRESH.GetCurBANK_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmBankD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmUpolnomR".ToUpper Then
            Dim FFrmUpolnomRD As FrmUpolnomRD
            FFrmUpolnomRD = New FrmUpolnomRD
            FrmUpolnomRD.Priz_ADD = False
            FrmUpolnomRD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            FrmUpolnomRD.ID_Saved = VELVATIX.REFRESH.GetCurUPOLNOMR_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmUpolnomRD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmIn_Partner".ToUpper Then
            Dim FFrmIn_PartnerD As FrmIn_PartnerD
            FFrmIn_PartnerD = New FrmIn_PartnerD
            FrmIn_PartnerD.Priz_ADD = False
            FrmIn_PartnerD.ID_Saved = VELVATIX.REFRESH.GetCurPARTNER_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmIn_PartnerD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmIn_Part_Banks".ToUpper Then
            Dim FFrmIn_Part_BanksD As FrmIn_Part_BanksD
            FFrmIn_Part_BanksD = New FrmIn_Part_BanksD
            FrmIn_Part_BanksD.Priz_ADD = False
            FrmIn_Part_BanksD.PARTNER_ID_Saved = VELVATIX.REFRESH.GetCurPARTNER_ID_From_Cmb
            FrmIn_Part_BanksD.ID_Saved = VELVATIX.REFRESH.GetCurIN_PART_BANK_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmIn_Part_BanksD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmScheta".ToUpper Then
            Dim FFrmSchetaD As FrmSchetaD
            FFrmSchetaD = New FrmSchetaD
            FrmSchetaD.Priz_ADD = False
            FrmSchetaD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            FrmSchetaD.ID_Saved = VELVATIX.REFRESH.GetCurSCHET_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmSchetaD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmListPS".ToUpper Then

            'Здесь проверка,если счет 6 - то это кредит, если другой - то договор; ПС по 138-И - в своих формах
            If VELVATIX.REFRESH.GetCurPS_PRIZ_138 = "1" And VELVATIX.REFRESH.IsCurPS_Contract = True Then
                ' The PS list picks one of four dialogs. A PRIZ_138 of "1" (compared as a string)
                ' chooses the 138-I forms, and IsCurPS_Contract then picks contract or credit. For
                ' example, flag "1" with a non-contract PS opens FrmPS_Credit_138I, and flag "0"
                ' with a contract opens FrmPS_Contract.
                Dim FFrmPS_Contract_138I As New FrmPS_Contract_138I
                FrmPS_Contract_138I.Priz_ADD = False
                FrmPS_Contract_138I.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
                FrmPS_Contract_138I.ID_Saved = VELVATIX.REFRESH.GetCurPS_ID
                FFrmPS_Contract_138I.ShowDialog()
            ElseIf VELVATIX.REFRESH.GetCurPS_PRIZ_138 = "1" Then
                Dim FFrmPS_Credit_138I As New FrmPS_Credit_138I
                FrmPS_Credit_138I.Priz_ADD = False
                FrmPS_Credit_138I.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
                FrmPS_Credit_138I.ID_Saved = VELVATIX.REFRESH.GetCurPS_ID
                FFrmPS_Credit_138I.ShowDialog()
            ElseIf VELVATIX.REFRESH.IsCurPS_Contract = True Then
                Dim FFrmPS_Contract As FrmPS_Contract
                FFrmPS_Contract = New FrmPS_Contract
                FrmPS_Contract.Priz_ADD = False
                FrmPS_Contract.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
                FrmPS_Contract.ID_Saved = VELVATIX.REFRESH.GetCurPS_ID
                '-----------------Открываем диалоговую форму-------------
                FFrmPS_Contract.ShowDialog()

            Else
                Dim FFrmPS_Credit As FrmPS_Credit
                FFrmPS_Credit = New FrmPS_Credit
                FrmPS_Credit.Priz_ADD = False
                FrmPS_Credit.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
                FrmPS_Credit.ID_Saved = VELVATIX.REFRESH.GetCurPS_ID
                '-----------------Открываем диалоговую форму-------------
                FFrmPS_Credit.ShowDialog()

            End If

        ElseIf strLastMDIForm_Upper = "FrmOplata".ToUpper Then
            Dim FFrmOplataD As FrmOplataD
            FFrmOplataD = New FrmOplataD
            FrmOplataD.Priz_ADD = False
            FrmOplataD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            FrmOplataD.ID_Saved = VELVATIX.REFRESH.GetCurOPL_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmOplataD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmSPR_VAL_OPR".ToUpper Then
            Dim FFrmSPR_VAL_OPRD As FrmSPR_VAL_OPRD
            FFrmSPR_VAL_OPRD = New FrmSPR_VAL_OPRD
            ' The reference table dialogs have two add flags, and editing clears both. The row is
            ' named by the table ID together with an operation ID or sequence number (VO_ID or
            ' NPP), not by one ID alone.
            FrmSPR_VAL_OPRD.Priz_ADD_Spr = False
            FrmSPR_VAL_OPRD.Priz_ADD_Opr = False
            FrmSPR_VAL_OPRD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            FrmSPR_VAL_OPRD.SPR_ID_Saved = VELVATIX.REFRESH.GetCurSPR_VAL_OPR_ID
            FrmSPR_VAL_OPRD.VO_ID_Saved = VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmSPR_VAL_OPRD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmSPR_RUB".ToUpper Then
            Dim FFrmSPR_RUBD As FrmSPR_RUBD
            FFrmSPR_RUBD = New FrmSPR_RUBD
            FrmSPR_RUBD.Priz_ADD_Spr = False
            FrmSPR_RUBD.Priz_ADD_Opr = False
            FrmSPR_RUBD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            FrmSPR_RUBD.SPR_ID_Saved = VELVATIX.REFRESH.GetCurSPR_RUB_ID
            FrmSPR_RUBD.NPP_Saved = VELVATIX.REFRESH.GetCurSPR_RUB_NPP
            '-----------------Открываем диалоговую форму-------------
            FFrmSPR_RUBD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmSPR_CONFIRM".ToUpper Then
            Dim FFrmSPR_CONFIRMD As FrmSPR_CONFIRMD
            FFrmSPR_CONFIRMD = New FrmSPR_CONFIRMD
            FrmSPR_CONFIRMD.Priz_ADD_Spr = False
            FrmSPR_CONFIRMD.Priz_ADD_Opr = False
            FrmSPR_CONFIRMD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            ' For confirmations the PS is taken from the PS combo, because this record is stored
            ' under that PS together with the reference ID and sequence number.
            FrmSPR_CONFIRMD.PS_ID_Saved = VELVATIX.REFRESH.GetCurPS_ID_From_Cmb
            FrmSPR_CONFIRMD.SPR_ID_Saved = VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID
            FrmSPR_CONFIRMD.NPP_Saved = VELVATIX.REFRESH.GetCurSPR_CONFIRM_NPP
            '-----------------Открываем диалоговую форму-------------
            FFrmSPR_CONFIRMD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmOBESPECH".ToUpper Then
            Dim FFrmOBESPECHD As FrmOBESPECHD
            FFrmOBESPECHD = New FrmOBESPECHD
            FrmOBESPECHD.Priz_ADD = False
            FrmOBESPECHD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            ' Unlike add, edit takes the PS from the selected collateral row
            ' (GetCurOBESPECH_PS_ID), not from the PS combo, so the record keeps its own PS. The
            ' credit and execution branches do the same with their own getters.
            FrmOBESPECHD.PS_ID_Saved = VELVATIX.REFRESH.GetCurOBESPECH_PS_ID
            FrmOBESPECHD.ID_Saved = VELVATIX.REFRESH.GetCurOBESPECH_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmOBESPECHD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmKREDIT".ToUpper Then
            Dim FFrmKREDITD As FrmKREDITD
            FFrmKREDITD = New FrmKREDITD
            FrmKREDITD.Priz_ADD = False
            FrmKREDITD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            FrmKREDITD.PS_ID_Saved = VELVATIX.REFRESH.GetCurKREDIT_PS_ID
            FrmKREDITD.ID_Saved = VELVATIX.REFRESH.GetCurKREDIT_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmKREDITD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmISPOLNEN".ToUpper Then
            Dim FFrmISPOLNEND As FrmISPOLNEND
            FFrmISPOLNEND = New FrmISPOLNEND
            FrmISPOLNEND.Priz_ADD = False
            FrmISPOLNEND.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            FrmISPOLNEND.PS_ID_Saved = VELVATIX.REFRESH.GetCurISPOLNEN_PS_ID
            FrmISPOLNEND.ID_Saved = VELVATIX.REFRESH.GetCurISPOLNEN_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmISPOLNEND.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmFiles".ToUpper Then
            Dim FFrmFilesD As FrmFilesD
            FFrmFilesD = New FrmFilesD
            FrmFilesD.Priz_ADD = False
            FrmFilesD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
            FrmFilesD.ID_Saved = VELVATIX.REFRESH.GetCurFiles_ID
            '-----------------Открываем диалоговую форму-------------
            FFrmFilesD.ShowDialog()

        ElseIf strLastMDIForm_Upper = "FrmDOGOVOR".ToUpper Then


            ' The contract kind of the current row picks the dialog. Both dialogs get the same
            ' three IDs and have their two add flags cleared.
            If VELVATIX.REFRESH.IsCurDOGOVOR_Contract = True Then
                Dim FFrmDOGOVOR_Contract As FrmDOGOVOR_Contract
                FFrmDOGOVOR_Contract = New FrmDOGOVOR_Contract
                FrmDOGOVOR_Contract.Priz_ADD_DOG = False
                FrmDOGOVOR_Contract.Priz_ADD_NPP = False
                FrmDOGOVOR_Contract.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
                FrmDOGOVOR_Contract.DOG_ID_Saved = VELVATIX.REFRESH.GetCurDOGOVOR_ID
                FrmDOGOVOR_Contract.DOG_NPP_Saved = VELVATIX.REFRESH.GetCurDOGOVOR_NPP
                '-----------------Открываем диалоговую форму-------------
                FFrmDOGOVOR_Contract.ShowDialog()
            Else
                Dim FFrmDOGOVOR_Credit As FrmDOGOVOR_Credit
                FFrmDOGOVOR_Credit = New FrmDOGOVOR_Credit
                FrmDOGOVOR_Credit.Priz_ADD_DOG = False
                FrmDOGOVOR_Credit.Priz_ADD_NPP = False
                FrmDOGOVOR_Credit.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
                FrmDOGOVOR_Credit.DOG_ID_Saved = VELVATIX.REFRESH.GetCurDOGOVOR_ID
                FrmDOGOVOR_Credit.DOG_NPP_Saved = VELVATIX.REFRESH.GetCurDOGOVOR_NPP
                '-----------------Открываем диалоговую форму-------------
                FFrmDOGOVOR_Credit.ShowDialog()
            End If

        Else
            'Вывод сообщения об ошибке
            MsgBox("Ошибка! Нет обработки режима коррекции для списочной формы " & strLastMDIForm.Trim & " в процедуре FrmMain.ButtonEditClick.")

        End If

    End Sub

End Class
End Namespace
