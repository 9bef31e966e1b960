' Add and edit dialog for one bank of a foreign counterparty, driven by shared fields that the
' caller sets before showing it. Priz_ADD picks the mode, PARTNER_ID_Saved names the partner and
' ID_Saved names the bank. Load fills the country lists and, in edit mode, reads the stored record
' into the controls. The save button runs Check, then the insert or update stored procedure. It
' acts on the RC code that procedure returns and refreshes the grid on FrmIn_Part_Banks. The
' shared delete routine works from the same shared IDs without an open dialog, and Enter moves
' focus through the fields in a fixed cycle.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Namespace VELVATIX
Public Class FrmIn_Part_BanksD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared references to this form's controls, assigned in Load so code outside the instance can
    ''' reach them. Being shared, they point at the controls of whichever instance loaded last.
    ''' </summary>
    Public Shared BIK As System.Windows.Forms.TextBox
    Public Shared SWIFT As System.Windows.Forms.TextBox
    Public Shared HP As System.Windows.Forms.ComboBox
    Public Shared NAMEBANK As System.Windows.Forms.TextBox
    Public Shared KODS As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' True selects add mode and False selects edit mode. It decides the captions in Load and which
    ''' save routine BtnAdd_Click runs, so it must be set before the form is shown.
    ''' </summary>
    Public Shared Priz_ADD As Boolean = False
    ''' <summary>
    ''' Bank record ID used by FillFields, EditInPartBank and DeleteIn_Part_Banks. It is not used
    ''' when adding.
    ''' </summary>
    Public Shared ID_Saved As Integer = 0
    ''' <summary>
    ''' Partner the bank belongs to. Load refuses to proceed when it is zero or negative, and every
    ''' stored procedure call here passes it.
    ''' </summary>
    Public Shared PARTNER_ID_Saved As Integer = 0

#Region "Добавление и коррекция Банка Иностранного контрагента"

    Private Sub FrmIn_Part_BanksD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Without a partner, Load stops after the message, so the form stays open with empty lists
        ' and unwired shared control references.
        If PARTNER_ID_Saved <= 0 Then
            Common.MsgError("Не выбран Иностранный контрагент.", Me.Text)
            Exit Sub
        End If

        BIK = tbBIK
        SWIFT = tbSWIFT
        HP = cmbHP
        NAMEBANK = tbNAMEB
        KODS = cmbKODS

        ' The AUDIT role can view but not save; only the save button is disabled, and the shared
        ' delete routine is not gated here.
        If [GLOBAL].gUserRole = "AUDIT" Then
            BtnAdd.Enabled = False
        End If

        ' Starts with no НР code chosen, so a new record counts no code until the user picks one.
        cmbHP.SelectedIndex = -1

        ' Both lists are emptied so they hold only the entries CountryRead adds, and index
        ' positions line up between them.
        cmbKODS.Items.Clear()
        CmbNameKODS.Items.Clear()

        ' CountryRead fills the code and name combos. On result 0 both are cleared of selection;
        ' any other result leaves them as the call left them.
        Dim Result As Integer = VK.CountryRead(CmbNameKODS, cmbKODS)
        Select Case Result
            Case 0
                cmbKODS.SelectedIndex = -1
                CmbNameKODS.SelectedIndex = -1
        End Select

        If Priz_ADD Then
            Me.Text = "Добавление Банка Иностранного контрагента"
            BtnAdd.Text = "Добавить"
        Else
            ' коррекция ============================================================
            Me.Text = "Коррекция реквизитов Банка Иностранного контрагента"
            BtnAdd.Text = "Записать"
            ' FillFields runs only after the country lists are filled, so the stored country code
            ' can match an existing entry.
            FillFields()
        End If

    End Sub

#End Region

#Region "Заполнение реквизитов формы"
    '=========================================================
    Private Sub FillFields()
        Dim da As SqlDataAdapter
        Dim ds As New DataSet

        Try
            ' Reads one bank by partner ID and bank ID; the stored procedure returns the row in
            ' the first result table.
            da = New SqlDataAdapter("EXECUTE U_IN_PART_BANKS_SELECT_BY_ID  @PARTNER_ID       = " & PARTNER_ID_Saved.ToString & _
                               ", @IN_PART_BANK_ID  = " & ID_Saved.ToString, _
                              gConString)
            da.Fill(ds)

            ' An empty result closes the dialog once Load has finished, and the message asks the
            ' user to refresh the list.
            If ds.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Банк Иностранного контрагента не найден. Обновите список Банков Иностранного контрагента.", Me.Text)
                ' Close is posted with BeginInvoke because this runs inside Load, and the form
                ' closes once Load has returned.
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
                Exit Sub
            End If

            ' NULL columns become empty text; non-NULL values are trimmed before display.
            If IsDBNull(ds.Tables(0).Rows(0)("NAMEB")) = True Then
                tbNAMEB.Text = ""
            Else
                tbNAMEB.Text = Trim(ds.Tables(0).Rows(0)("NAMEB"))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("BIK")) = True Then
                tbBIK.Text = ""
            Else
                tbBIK.Text = Trim(ds.Tables(0).Rows(0)("BIK"))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("SWIFT")) = True Then
                tbSWIFT.Text = ""
            Else
                tbSWIFT.Text = Trim(ds.Tables(0).Rows(0)("SWIFT"))
            End If

            ' Only the presence of HP is read, not its value: NULL selects item 0 of cmbHP and any
            ' non-NULL value selects item 1.
            If IsDBNull(ds.Tables(0).Rows(0)("HP")) = True Then
                cmbHP.SelectedIndex = 0
            Else
                cmbHP.SelectedIndex = 1
            End If


            If IsDBNull(ds.Tables(0).Rows(0)("KODS")) = True Then
                cmbKODS.SelectedIndex = -1
            Else
                ' The country is set by text rather than by index, so the stored code is matched
                ' against the loaded list.
                cmbKODS.Text = Trim(ds.Tables(0).Rows(0)("KODS"))
            End If


        Catch exc As Exception
            ' Any failure, including a missing first table, is reported here, and Finally still
            ' closes the shared connection.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_BANKS_SELECT_BY_ID: " & Chr(13) & Chr(10) & exc.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub


    '=========================================================
#End Region


#Region "Добавление Банка Иностранного контрагента"

    ''' <summary>
    ''' One button serves both modes; Priz_ADD, fixed before Load, decides which routine runs.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If Priz_ADD Then
            Call AddInPartBank()
        Else
            Call EditInPartBank()
        End If
    End Sub


    '=========================================================
    Private Sub AddInPartBank()
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim Result As Integer
        Dim HP As Object
        Dim Kods As Object

        ' Nothing is sent unless Check passes, which guarantees a name, exactly one of
        ' BIK/SWIFT/НР, and a country code.
        If Check() Then
            ' An empty НР or country selection is sent as DBNull so the procedure receives NULL
            ' rather than an empty string.
            If cmbHP.Text.Trim.Length = 0 Then
                HP = DBNull.Value
            Else
                HP = cmbHP.Text.Trim
            End If

            If cmbKODS.Text.Trim.Length = 0 Then
                Kods = DBNull.Value
            Else
                Kods = cmbKODS.Text.Trim
            End If

            Try
                ' Values go in as SQL parameters. IN_PART_BANK_ID and RC are passed as literal 0,
                ' and the procedure reports its outcome in a result row read below.
                Dim cmd As New SqlCommand("EXECUTE U_IN_PART_BANKS_INSERT " & _
                                        "@PARTNER_ID  = @PARTNER_ID" & _
                                        ", @NAMEB       = @NAMEB" & _
                                        ", @BIK         = @BIK" & _
                                        ", @SWIFT       = @SWIFT" & _
                                        ", @HP          = @HP" & _
                                         ", @KODS        = @KODS" & _
                                        ", @IN_PART_BANK_ID  = 0, @RC          = 0", _
                                        gConString)
                cmd.Parameters.AddWithValue("@PARTNER_ID", PARTNER_ID_Saved)
                cmd.Parameters.AddWithValue("@NAMEB", tbNAMEB.Text.Trim)
                ' IIf evaluates both branches, which is harmless here; an empty BIK or SWIFT
                ' becomes NULL.
                cmd.Parameters.AddWithValue("@BIK", IIf(tbBIK.Text.Trim.Length = 0, DBNull.Value, tbBIK.Text.Trim))
                cmd.Parameters.AddWithValue("@SWIFT", IIf(tbSWIFT.Text.Trim.Length = 0, DBNull.Value, tbSWIFT.Text.Trim))
                cmd.Parameters.AddWithValue("@HP", HP)
                cmd.Parameters.AddWithValue("@KODS", Kods)
                da = New SqlDataAdapter(cmd)
                ds.Clear()
                da.Fill(ds)

                ' RC comes from the first row of the first table; if no row is returned, the
                ' exception is caught below.
                Result = ds.Tables(0).Rows(0)("RC")

                ' RC 10 means the insert failed, 20 means the new ID could not be computed, 90
                ' means an unknown country code, 100 means a duplicate bank and 0 means success.
                ' Any other value is shown as unhandled.
                Select Case Result
                    Case 10
                        Common.MsgError("Ошибка при добавлении информации.", Me.Text)
                        Exit Sub
                    Case 20
                        Common.MsgError("Ошибка при вычислении идентификатора Банка Иностранного контрагента.", Me.Text)
                        Exit Sub
                    Case 90
                        Common.MsgError("Код страны отсутствует в справочнике.", Me.Text)
                        Exit Sub
                    Case 100
                        Common.MsgError("Данный Банк Иностранного контрагента уже существует.", Me.Text)
                        Exit Sub
                    Case 0
                        MsgBox("Банк Иностранного контрагента добавлен в базу данных.", MsgBoxStyle.Information, Me.Text)
                        ' The new ID is kept in gLastAddedID and used to select the added row
                        ' after the list form is repositioned on this partner and its grid
                        ' reloaded.
                        gLastAddedID.IN_PART_BANK_ID = ds.Tables(0).Rows(0)("IN_PART_BANK_ID")
                        VELVATIX.REFRESH.PositionInCmb("FrmIn_Part_Banks", FrmIn_Part_Banks.intStateFrm, FrmIn_Part_Banks.FCmbIN_PART, FrmIn_Part_Banks.FCmbIN_PART_ID, PARTNER_ID_Saved)
                        FrmIn_Part_Banks.Load_Grid(gLastAddedID.IN_PART_BANK_ID)
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_IN_PART_BANKS_INSERT: " & Result.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
                ' After a successful add the dialog stays open with focus on the name, ready for
                ' another entry; the failure cases exit before this, though Finally still runs.
                tbNAMEB.Focus()
            Catch exc As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_BANKS_INSERT: " & Chr(13) & Chr(10) & exc.Message.ToString, Me.Text)
            Finally
                gConString.Close()
            End Try
        End If

    End Sub


    '=========================================================
#End Region

#Region "Коррекция Банка Иностранного контрагента"

    Private Sub EditInPartBank()
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim Result As Integer
        Dim HP As Object
        Dim Kods As Object


        If Check() Then
            If cmbHP.Text.Trim.Length = 0 Then
                HP = DBNull.Value
            Else
                HP = cmbHP.Text.Trim
            End If

            If cmbKODS.Text.Trim.Length = 0 Then
                Kods = DBNull.Value
            Else
                Kods = cmbKODS.Text.Trim
            End If

            Try
                ' The update identifies the record by both partner ID and bank ID and passes the
                ' same optional fields as the insert.
                Dim cmd As New SqlCommand("EXECUTE U_IN_PART_BANKS_UPDATE @PARTNER_ID  = @PARTNER_ID" & _
                                        ", @IN_PART_BANK_ID  = @IN_PART_BANK_ID" & _
                                        ", @NAMEB         = @NAMEB" & _
                                        ", @BIK         = @BIK" & _
                                        ", @SWIFT       = @SWIFT" & _
                                        ", @HP          = @HP" & _
                                        ", @KODS        = @KODS" & _
                                        ", @RC          = 0", _
                                        gConString)
                cmd.Parameters.AddWithValue("@PARTNER_ID", PARTNER_ID_Saved)
                cmd.Parameters.AddWithValue("@IN_PART_BANK_ID", ID_Saved)
                cmd.Parameters.AddWithValue("@NAMEB", tbNAMEB.Text.Trim)
                cmd.Parameters.AddWithValue("@BIK", IIf(tbBIK.Text.Trim.Length = 0, DBNull.Value, tbBIK.Text.Trim))
                cmd.Parameters.AddWithValue("@SWIFT", IIf(tbSWIFT.Text.Trim.Length = 0, DBNull.Value, tbSWIFT.Text.Trim))
                cmd.Parameters.AddWithValue("@HP", HP)
                cmd.Parameters.AddWithValue("@KODS", Kods)
                da = New SqlDataAdapter(cmd)

                ds.Clear()
                da.Fill(ds)

                Result = ds.Tables(0).Rows(0)("RC")

                ' RC 10 means the update failed, 20 means related payments could not be updated
                ' and 90 means an unknown country code. There is no duplicate case here, so 100
                ' would fall to the unhandled message.
                Select Case Result
                    Case 10
                        Common.MsgError("Ошибка при коррекции информации.", Me.Text)
                        Exit Sub
                    Case 20
                        Common.MsgError("Ошибка при обновлении платежей.", Me.Text)
                        Exit Sub
                    Case 90
                        Common.MsgError("Код страны отсутствует в справочнике.", Me.Text)
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)
                        ' Reloads the list grid positioned on the record just edited.
                        FrmIn_Part_Banks.Load_Grid(ID_Saved)
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_IN_PART_BANKS_UPDATE: " & Result.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
                tbNAMEB.Focus()
            Catch exc As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_BANKS_UPDATE: " & Chr(13) & Chr(10) & exc.Message.ToString, Me.Text)
            Finally
                gConString.Close()
            End Try
        End If

    End Sub
#End Region

#Region "Проверка в реквизитах"
    '=========================================================
    Private Function Check() As Boolean
        ' Defaults to False so every early Exit Function reports failure; only reaching the end
        ' returns True.
        Check = False
        Dim Cod_Count As Integer = 0

        ' Checks run in order and stop at the first failure, putting focus on the field at fault.
        If tbNAMEB.Text.Trim.Length = 0 Then

            Beep()
            MsgBox("Отсутствует наименование Банка.", MsgBoxStyle.Exclamation, Me.Text)
            tbNAMEB.Focus()
            Exit Function
        End If


        ' Counts how many of BIK, SWIFT and НР are filled. Exactly one is required: all three
        ' empty gives 0 and the first message, while BIK plus SWIFT gives 2 and the second
        ' message.
        If tbBIK.Text.Trim.Length > 0 Then
            Cod_Count += 1
        End If

        If tbSWIFT.Text.Trim.Length > 0 Then
            Cod_Count += 1
        End If

        If cmbHP.Text.Trim.Length > 0 Then
            Cod_Count += 1
        End If

        If Cod_Count = 0 Then
            Beep()
            MsgBox("Укажите один из следующих кодов:" + Chr(13) + Chr(10) + _
                   "- БИК, для уполномоченных Банков;" + Chr(13) + Chr(10) + _
                   "- Код банка по справочнику ""СВИФТ"" для банка-нерезидента, участника системы ""СВИФТ"";" & Chr(13) + Chr(10) & _
                   "- Код ""НР"" - для других банков-нерезидентов", MsgBoxStyle.Exclamation, Me.Text)
            tbBIK.Focus()
            Exit Function
        End If

        If Cod_Count > 1 Then
            Beep()
            MsgBox("Укажите только один из следующих кодов:" + Chr(13) + Chr(10) + _
                   "- БИК, для уполномоченных Банков;" + Chr(13) + Chr(10) + _
                   "- Код банка по справочнику ""СВИФТ"" для банка-нерезидента, участника системы ""СВИФТ"";" & Chr(13) + Chr(10) & _
                   "- Код ""НР"" - для других банков-нерезидентов", MsgBoxStyle.Exclamation, Me.Text)
            tbBIK.Focus()
            Exit Function
        End If

        ' Only emptiness is checked here. Membership in the list is checked in cmbKODS_Validated,
        ' and by RC 90 on the server.
        If cmbKODS.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код страны.", MsgBoxStyle.Exclamation, Me.Text)
            cmbKODS.Focus()
            Exit Function
        End If

        Check = True

    End Function

#End Region

#Region "Процедура удаления Банка Иностранного контрагента"
    '=========================================================
    Public Shared Sub DeleteIn_Part_Banks()
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim Result As Integer

        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete.
        Select Case MsgBox("Вы действительно хотите удалить информацию о Банке Иностранного контрагента ?", _
                        MsgBoxStyle.Question + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, "Удаление информации о Банке Иностранного контрагента")
            Case MsgBoxResult.Ok
                Try
                    da = New SqlDataAdapter("EXECUTE U_IN_PART_BANKS_DELETE " & _
                                            " @PARTNER_ID  = " & PARTNER_ID_Saved.ToString & _
                                            ", @IN_PART_BANK_ID  = " & ID_Saved.ToString & _
                                            ", @RC          = 0", _
                                            gConString)
                    da.Fill(ds)

                    Result = ds.Tables(0).Rows(0)("RC")

                    ' RC 10 means the delete failed, 20 means payments still reference the bank
                    ' and 0 means it was removed.
                    Select Case Result
                        Case 10
                            Common.MsgError("Ошибка при удалении информации о Банке Иностранного контрагента.", "Удаление информации о Банке Иностранного контрагента")
                            Exit Sub
                        Case 20
                            Common.MsgError("Информация о Банке Иностранного контрагента не может быть удалена, так как на нее есть ссылки в Платежах.", "Удаление информации о Банке Иностранного контрагента")
                            Exit Sub
                        Case 0
                            ' Reloaded with 0 because the deleted row no longer exists to position
                            ' on.
                            FrmIn_Part_Banks.Load_Grid(0)
                            MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление информации о Банке Иностранного контрагента")
                        Case Else
                            Common.MsgError("Необработанный код возврата процедуры U_IN_PART_BANKS_DELETE: " & Result.ToString, "Сообщение для программиста")
                            Exit Sub
                    End Select

                Catch exc As Exception
                    Common.MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_BANKS_DELETE: " & Chr(13) & Chr(10) & exc.Message.ToString, "Удаление информации о Банке Иностранного контрагента")
                Finally
                    gConString.Close()
                End Try
        End Select

    End Sub


    '=========================================================
#End Region

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub FrmIn_Part_BanksD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Enter characters reaching the form's KeyPress are marked handled; navigation on Enter is
        ' done in the KeyDown handlers.
        If e.KeyChar = Chr(13) Then e.Handled = True

    End Sub

    Private Sub tbNAMEB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNAMEB.GotFocus
        ' Clears the selection on focus so the existing name is not highlighted and replaced by
        ' the next keystroke.
        tbNAMEB.SelectionLength = 0
    End Sub


    Private Sub tbNAMEB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNAMEB.KeyDown

        ' Enter moves focus in a cycle: name, BIK, SWIFT, НР, country, then back to name.
        If e.KeyCode = Keys.Enter Then
            tbBIK.Focus()
        End If

    End Sub

    Private Sub tbBIK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBIK.GotFocus
        tbBIK.SelectionLength = 0
    End Sub

    Private Sub tbBIK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbBIK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSWIFT.Focus()
        End If

    End Sub

    Private Sub tbSWIFT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSWIFT.GotFocus
        tbSWIFT.SelectionLength = 0
    End Sub

    Private Sub tbSWIFT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSWIFT.KeyDown

        If e.KeyCode = Keys.Enter Then
            cmbHP.Focus()
        End If

    End Sub

   
    Private Sub cmbHP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbHP.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbKODS.Focus()
        End If
    End Sub

    Private Sub cmbHP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbHP.KeyPress
        ' Swallows the Enter character in the combo after its KeyDown has already moved focus.
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub


    Private Sub btnFindBIK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBIK.Click
        ' The lookup dialog is opened modally with Tag naming which code it works on; it is
        ' disposed after closing and nothing is read back from it here.
        Dim frmFi_SW As New FrmFindBIK_SWIFT

        frmFi_SW.Tag = "BIK"
        frmFi_SW.ShowDialog()
        frmFi_SW.Dispose()

    End Sub

    Private Sub btnFindSWIFT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindSWIFT.Click
        Dim frmFi_SW As New FrmFindBIK_SWIFT

        frmFi_SW.Tag = "SWIFT"
        frmFi_SW.ShowDialog()
        frmFi_SW.Dispose()

    End Sub

    Private Sub cmbHP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHP.SelectedIndexChanged
        ' Choosing an НР value clears BIK and SWIFT, keeping to Check's one-code rule. Typing into
        ' BIK or SWIFT does not clear НР, so Check can still find two codes.
        If cmbHP.Text.Trim.Length > 0 Then
            tbBIK.Text = ""
            tbSWIFT.Text = ""
        End If
    End Sub

#Region "КОДЫ СТРАН - ГРУППА ЭЛЕМЕНТОВ НА ФОРМЕ"
    Private Sub cmbKODS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODS.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbNAMEB.Focus()
        End If
    End Sub

    Private Sub cmbKODS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKODS.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub


    Private Sub cmbKODS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS.SelectedIndexChanged
        ' The code and name combos are kept on the same index, so entries at a given position
        ' belong together; each combo's handler mirrors the other.
        CmbNameKODS.SelectedIndex = cmbKODS.SelectedIndex
    End Sub

    Private Sub cmbKODS_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKODS.Validated
        If cmbKODS.Text.Trim.Length = 0 Then
            CmbNameKODS.SelectedIndex = -1
        Else
            ' When the user leaves the field, typed text is matched exactly against the list. No
            ' match gives index -1, shows the error, returns focus and clears the name combo.
            cmbKODS.SelectedIndex = cmbKODS.FindStringExact(cmbKODS.Text.Trim)
            If cmbKODS.SelectedIndex < 0 Then
                Common.MsgError("Код страны отсутствует в справочнике.", "Сообщение")
                cmbKODS.Focus()
                CmbNameKODS.SelectedIndex = -1
            End If
        End If
    End Sub


    Private Sub CmbNameKODS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbNameKODS.SelectedIndexChanged
        cmbKODS.SelectedIndex = CmbNameKODS.SelectedIndex
    End Sub
#End Region

End Class
End Namespace
