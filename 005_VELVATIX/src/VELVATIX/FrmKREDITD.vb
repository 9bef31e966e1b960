' Shows a dialog for adding or editing one record in the U_KREDIT stored procedures, and offers a
' shared routine to delete one. Callers set the shared ID fields and Priz_ADD before opening the
' form. Load checks those IDs, fills the two VALK combo boxes and, in edit mode, reads the stored
' row into the controls. The single action button runs Check, builds an EXECUTE statement from the
' control values, reads the RC code the procedure returns and on success asks FrmKREDIT to reload
' its grid. Two helper dialogs, FrmR2VBK and FrmR3VBK, pass values back through the shared
' strKREDIT_* fields, which this form copies into its controls.
Option Strict Off
Option Explicit On 

Namespace VELVATIX
Public Class FrmKREDITD
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'Этот вызов является обязательным для конструктора форм Windows Form.
		InitializeComponent()

	End Sub

#End Region

    ''' <summary>
    ''' When True, a successful insert empties all input controls so the next record can be typed.
    ''' When False, the entered values stay on screen.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False
    ''' <summary>
    ''' Chooses the mode of the form. True means Load sets up an add screen and BtnAdd runs Add.
    ''' False means Load reads the stored row and BtnAdd runs Edit.
    ''' </summary>
    Public Shared Priz_ADD As Boolean = False
    ''' <summary>
    ''' KR_ID of the record being edited or deleted. FillFields, Edit and DeleteKREDIT all read it,
    ''' so it must be set before the form opens in edit mode and before DeleteKREDIT is called. Add
    ''' never updates it.
    ''' </summary>
    Public Shared ID_Saved As Integer = 0
    ''' <summary>
    ''' Both IDs must be positive or Load closes the form at once. They go into every procedure
    ''' call, so they must be set before Show or DeleteKREDIT.
    ''' </summary>
    Public Shared RESIDENT_ID_Saved As Integer = 0
    Public Shared PS_ID_Saved As Integer = 0
    ''' <summary>
    ''' Mailbox between this form and the FrmR2VBK/FrmR3VBK dialogs. The fill handlers blank these
    ''' fields, show the dialog modally and then read whatever the dialog left behind.
    ''' </summary>
    Public Shared strKREDIT_D_BEG As String
    Public Shared strKREDIT_VALK As String
    Public Shared strKREDIT_SUMK As String
    Public Shared strKREDIT_KODOP As String

    ''' <summary>
    ''' Runs three guards in a fixed order, each of which closes the form with a message. It then
    ''' sets up role restrictions and loads the VALK lists. FillFields runs last so that the lists
    ''' already exist when it matches the stored VALK value.
    ''' </summary>
    Private Sub FrmKREDITD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim aErr As Integer

        ' Close is called from inside Load, so Exit Sub is needed to stop the rest of the setup
        ' from running against a form that is closing.
        If RESIDENT_ID_Saved <= 0 Then
            MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        If PS_ID_Saved <= 0 Then
            MsgError("Не выбран Паспорт сделки.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        ' Only runs once both IDs are known to be positive. The same close-and-exit pattern
        ' applies.
        If IsCurPS_Contract_From_Cmb() = False Then
            MsgError("Выбранный Паспорт сделки не является контрактным.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        ' BtnAdd also acts as the save button in edit mode, so disabling it leaves the AUDIT role
        ' with a view-only form. The two fill buttons are disabled as well.
        If gUserRole = "AUDIT" Then
            BtnAdd.Enabled = False
            btnFillR2VBK.Enabled = False
            btnFillR3VBK.Enabled = False
        End If

        ' The lists are cleared before reading so that they never hold duplicate entries. Both
        ' combo boxes are filled by one call, and the index-mirroring handlers below depend on
        ' their items staying in the same order.
        cmbVALK.Items.Clear()
        cmbNameVALK.Items.Clear()

        ' A return value of 0 preselects the first item, and through cmbVALK_SelectedIndexChanged
        ' the matching name as well. In edit mode FillFields then replaces this choice with the
        ' stored value.
        aErr = DogovorVALKRead(RESIDENT_ID_Saved, PS_ID_Saved, 0, cmbVALK, cmbNameVALK)
        If aErr = 0 Then
            cmbVALK.SelectedIndex = 0
        End If

        ' Only the caption and button text differ between the modes. Reading stored data happens
        ' only when editing.
        If Priz_ADD = True Then
            Me.Text = "Добавление кредита в виде предварительной оплаты или отсрочки платежа"
            BtnAdd.Text = "Добавить"
        Else
            Me.Text = "Коррекция кредита в виде предварительной оплаты или отсрочки платежа"
            BtnAdd.Text = "Записать"
            FillFields()
        End If
    End Sub

    ''' <summary>
    ''' Reads the record identified by the three shared IDs and copies each column of the first
    ''' returned row into its control. Each column is checked for DBNull first, and a null leaves
    ''' the control blank or unselected. If no row comes back, the form closes and the user is asked
    ''' to refresh the list.
    ''' </summary>
    Private Sub FillFields()
        Dim dtsU_KREDIT_SELECT_BY_ID As New DataSet
        Dim adtrU_KREDIT_SELECT_BY_ID As SqlClient.SqlDataAdapter

        Try
            ' The three IDs are Integers turned into text, so only numeric values reach the
            ' statement text.
            adtrU_KREDIT_SELECT_BY_ID = New SqlClient.SqlDataAdapter("EXECUTE U_KREDIT_SELECT_BY_ID " & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", @PS_ID = " & PS_ID_Saved.ToString & ", @KR_ID = " & ID_Saved.ToString, gConString)
            adtrU_KREDIT_SELECT_BY_ID.Fill(dtsU_KREDIT_SELECT_BY_ID)

            ' Me.Close is called inside the Try, so the Finally block still closes gConString
            ' before the form goes away.
            If dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows.Count <= 0 Then
                MsgError("Кредит не найден. Обновите список Предоставленных кредитов в виде предварительной оплаты или отсрочки платежа.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            '-------------------------------------------------
            If IsDBNull(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("D_CALC")) = True Then
                tbD_CALC.Text = ""
            Else
                ' The value is trimmed to text, parsed by CDate under the current culture, and
                ' shown as dd.MM.yyyy, which is the same format the date input handlers work with.
                tbD_CALC.Text = Format(CDate(Trim(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("D_CALC"))), "dd.MM.yyyy")
            End If
            '-------------------------------------------------

            If IsDBNull(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("D_BEG")) = True Then
                tbD_BEG.Text = ""
            Else
                tbD_BEG.Text = Format(CDate(Trim(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("D_BEG"))), "dd.MM.yyyy")
            End If
            '-------------------------------------------------

            If IsDBNull(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("VALK")) = True Then
                cmbVALK.SelectedIndex = -1
            Else
                ' FindStringExact returns -1 when the stored code is not in the list. The combo is
                ' then left empty, the name combo follows, and Check will refuse a save until a
                ' listed code is chosen.
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("VALK")))
            End If
            '-------------------------------------------------

            If IsDBNull(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("SUMK")) = True Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("SUMK"))
            End If
            '-------------------------------------------------

            If IsDBNull(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("SUMK_RESERV")) = True Then
                tbSUMK_RESERV.Text = ""
            Else
                tbSUMK_RESERV.Text = Trim(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("SUMK_RESERV"))
            End If
            '-------------------------------------------------

            If IsDBNull(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("D_RESERV")) = True Then
                tbD_RESERV.Text = ""
            Else
                tbD_RESERV.Text = Format(CDate(Trim(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("D_RESERV"))), "dd.MM.yyyy")
            End If
            '-------------------------------------------------

            If IsDBNull(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("SUM_RUB_DOLG")) = True Then
                tbSUM_RUB_DOLG.Text = ""
            Else
                tbSUM_RUB_DOLG.Text = Trim(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("SUM_RUB_DOLG"))
            End If
            '-------------------------------------------------

            If IsDBNull(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("NARUSH")) = True Then
                tbNARUSH.Text = ""
            Else
                tbNARUSH.Text = Trim(dtsU_KREDIT_SELECT_BY_ID.Tables(0).Rows(0).Item("NARUSH"))
            End If
            '-------------------------------------------------

        Catch ex As Exception
            ' Any failure, such as a missing column name or a date that cannot be parsed, is only
            ' reported. Fields filled before the failure keep their values.
            MsgError("Ошибка при выполнении хранимой процедуры U_KREDIT_SELECT_BY_ID: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
        Finally
            ' gConString is closed in Finally whether the fill succeeded or not. Add, Edit and
            ' DeleteKREDIT follow the same pattern.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Priz_ADD, set before the form opened, decides here whether the button inserts or updates.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If Priz_ADD = True Then
            Call Add()
        Else
            Call Edit()
        End If
    End Sub

    ''' <summary>
    ''' Validates with Check, then calls U_KREDIT_INSERT. The procedure answers with one row whose
    ''' RC column is a status code and whose KR_ID column is used after a successful insert. The
    ''' form stays in add mode afterwards, so pressing the button again inserts another record.
    ''' </summary>
    Private Sub Add()
        Dim adtrU_KREDIT_INSERT As SqlClient.SqlDataAdapter
        Dim dtsU_KREDIT_INSERT As New DataSet
        Dim aRC As Integer

        If Check() = False Then
            Exit Sub
        End If

        Try
            ' Empty optional fields are sent as the SQL keyword NULL, and filled ones go through
            ' the Format*ForSQL helpers. The VALK and user values are bound as parameters rather
            ' than written into the text. @RC and @KR_ID are passed as 0, and the procedure's
            ' answer is read from the result set.
            adtrU_KREDIT_INSERT = New SqlClient.SqlDataAdapter("EXECUTE U_KREDIT_INSERT " & _
                                                                "@RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                                                                ", @PS_ID         = " & PS_ID_Saved.ToString & _
                                                                ", @D_CALC        = " & FormatDateForSQL(tbD_CALC.Text.Trim) & _
                                                                ", @D_BEG         = " & FormatDateForSQL(tbD_BEG.Text.Trim) & _
                                                                ", @SUMK          = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
                                                                ", @VALK          = @VALK_VALUE" & _
                                                                ",  @SUMK_RESERV   = " & IIf(tbSUMK_RESERV.Text.Trim.Length = 0, "NULL", FormatSumForSQL(tbSUMK_RESERV.Text.Trim)) & _
                                                                ",  @D_RESERV      = " & IIf(tbD_RESERV.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_RESERV.Text.Trim)) & _
                                                                ",  @SUM_RUB_DOLG  = " & IIf(tbSUM_RUB_DOLG.Text.Trim.Length = 0, "NULL", FormatSumForSQL(tbSUM_RUB_DOLG.Text.Trim)) & _
                                                                ",  @NARUSH        = " & IIf(tbNARUSH.Text.Trim.Length = 0, "NULL", FormatSumForSQL(tbNARUSH.Text.Trim)) & _
                                                                ",  @USER_ID" & vbTab & "    = @USER_ID_VALUE" & _
                                                                ", @RC            = 0" & _
                                                                ", @KR_ID         = 0" _
                                                                , gConString)
            ' The trimmed text of the combo is sent, not the selected item, so Check must already
            ' have confirmed that the text matches a listed code.
            adtrU_KREDIT_INSERT.SelectCommand.Parameters.AddWithValue("@VALK_VALUE", cmbVALK.Text.Trim)
            ' If gAppUserName is Nothing, an empty string is bound instead, because AddWithValue
            ' with a null value would leave the parameter without a value.
            adtrU_KREDIT_INSERT.SelectCommand.Parameters.AddWithValue("@USER_ID_VALUE", If(gAppUserName, ""))
            adtrU_KREDIT_INSERT.Fill(dtsU_KREDIT_INSERT)

            ' Reads row 0 of the first result table, so the procedure must always return at least
            ' one row containing RC.
            aRC = CInt(dtsU_KREDIT_INSERT.Tables(0).Rows(0).Item("RC"))
            ' 0 means success. 10, 20, 40 and 100 each show their own error text, and any other
            ' value is reported as an unhandled return code.
            Select Case aRC
                Case 10
                    MsgError("Ошибка при добавлении.", Me.Text)

                Case 20
                    MsgError("Ошибка при вычислении идентификатора.", Me.Text)

                Case 40
                    MsgError("Код валюты цены контракта отсутствует в справочнике.", Me.Text)

                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)

                Case 0
                    MsgBox("Кредит в виде предварительной оплаты или отсрочки платежа добавлен в базу данных.", 64, Me.Text)

                    ' Passes the new KR_ID from the result row together with PS_ID_Saved, so
                    ' FrmKREDIT can reload its grid.
                    Call FrmKREDIT.Load_Grid(CInt(dtsU_KREDIT_INSERT.Tables(0).Rows(0).Item("KR_ID")), PS_ID_Saved)
                    ' Clears the inputs only when Priz_Clear_Fields is True, and then puts focus
                    ' back on the first field for the next entry.
                    ClsFields()
                    Me.tbD_CALC.Focus()
                Case Else
                    MsgError("Необработанный код возврата процедуры U_KREDIT_INSERT: " & aRC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_KREDIT_INSERT: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub Edit()
        Dim adtrU_KREDIT_UPDATE As SqlClient.SqlDataAdapter
        Dim dtsU_KREDIT_UPDATE As New DataSet
        Dim aRC As Integer

        If Check() = False Then
            Exit Sub
        End If

        Try
            ' The argument list matches the one in Add except that @KR_ID is added and no output
            ' ID is requested. A parameter changed in one method usually needs the same change in
            ' the other.
            adtrU_KREDIT_UPDATE = New SqlClient.SqlDataAdapter("EXECUTE U_KREDIT_UPDATE " & _
                                                                "@RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & _
                                                                ", @PS_ID         = " & PS_ID_Saved.ToString & _
                                                                ", @KR_ID         = " & ID_Saved.ToString & _
                                                                ", @D_CALC        = " & FormatDateForSQL(tbD_CALC.Text.Trim) & _
                                                                ", @D_BEG         = " & FormatDateForSQL(tbD_BEG.Text.Trim) & _
                                                                ", @SUMK          = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
                                                                ", @VALK          = @VALK_VALUE" & _
                                                                ",  @SUMK_RESERV   = " & IIf(tbSUMK_RESERV.Text.Trim.Length = 0, "NULL", FormatSumForSQL(tbSUMK_RESERV.Text.Trim)) & _
                                                                ",  @D_RESERV      = " & IIf(tbD_RESERV.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_RESERV.Text.Trim)) & _
                                                                ",  @SUM_RUB_DOLG  = " & IIf(tbSUM_RUB_DOLG.Text.Trim.Length = 0, "NULL", FormatSumForSQL(tbSUM_RUB_DOLG.Text.Trim)) & _
                                                                ",  @NARUSH        = " & IIf(tbNARUSH.Text.Trim.Length = 0, "NULL", FormatSumForSQL(tbNARUSH.Text.Trim)) & _
                                                                ",  @USER_ID" & vbTab & "    = @USER_ID_VALUE" & _
                                                                ", @RC            = 0" _
                                                                , gConString)
            adtrU_KREDIT_UPDATE.SelectCommand.Parameters.AddWithValue("@VALK_VALUE", cmbVALK.Text.Trim)
            adtrU_KREDIT_UPDATE.SelectCommand.Parameters.AddWithValue("@USER_ID_VALUE", If(gAppUserName, ""))
            adtrU_KREDIT_UPDATE.Fill(dtsU_KREDIT_UPDATE)

            aRC = CInt(dtsU_KREDIT_UPDATE.Tables(0).Rows(0).Item("RC"))
            Select Case aRC
                Case 10
                    MsgError("Ошибка при редактировании.", Me.Text)

                Case 40
                    MsgError("Код валюты цены контракта отсутствует в справочнике.", Me.Text)

                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)

                Case 0
                    MsgBox("Изменения внесены в базу данных.", 64, Me.Text)

                    ' The grid is reloaded with the edited ID, since a successful update does not
                    ' change it.
                    Call FrmKREDIT.Load_Grid(ID_Saved, PS_ID_Saved)
                    Me.tbD_CALC.Focus()
                Case Else
                    MsgError("Необработанный код возврата процедуры U_KREDIT_UPDATE: " & aRC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_KREDIT_UPDATE: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shared, so it can be called without an instance of this form. It relies entirely on the
    ''' three shared ID fields set by the caller and builds all of its messages from literal titles,
    ''' because there is no Me.Text to use.
    ''' </summary>
    Public Shared Sub DeleteKREDIT()
        Dim adtrU_KREDIT_DELETE As SqlClient.SqlDataAdapter
        Dim dtsU_KREDIT_DELETE As New DataSet
        Dim aMsg As Integer
        Dim aRC As Integer

        ' DefaultButton2 makes Cancel the default, so pressing Enter by accident does not delete.
        ' Any answer other than Ok leaves without calling the database.
        aMsg = MsgBox("Вы действительно хотите удалить кредит в виде предварительной оплаты или отсрочки платежа ?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Удаление кредита в виде предварительной оплаты или отсрочки платежа")
        If aMsg <> MsgBoxResult.Ok Then
            Exit Sub
        End If

        Try
            ' Only the three IDs and the user are sent. @RC is passed as 0 and the real status
            ' comes back in the result row.
            adtrU_KREDIT_DELETE = New SqlClient.SqlDataAdapter("EXECUTE U_KREDIT_DELETE " & _
                                                        " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                        ", @PS_ID       = " & PS_ID_Saved.ToString & _
                                                        ", @KR_ID       = " & ID_Saved.ToString & _
                                                        ", @USER_ID" & vbTab & "    = @USER_ID_VALUE" & _
                                                        ",  @RC          = 0" _
                                                         , gConString)
            adtrU_KREDIT_DELETE.SelectCommand.Parameters.AddWithValue("@USER_ID_VALUE", If(gAppUserName, ""))
            adtrU_KREDIT_DELETE.Fill(dtsU_KREDIT_DELETE)

            aRC = CInt(dtsU_KREDIT_DELETE.Tables(0).Rows(0).Item("RC"))
            Select Case aRC
                Case 10
                    MsgError("Ошибка при удалении кредита в виде предварительной оплаты или отсрочки платежа.", "Удаление кредита в виде предварительной оплаты или отсрочки платежа")

                Case 0
                    ' After a delete the grid is reloaded with 0, 0 rather than the IDs of the
                    ' deleted record. The reload happens before the success message is shown.
                    Call FrmKREDIT.Load_Grid(0, 0)
                    MsgBox("Изменения внесены в базу данных.", 64, "Удаление кредита в виде предварительной оплаты или отсрочки платежа")
                Case Else
                    MsgError("Необработанный код возврата процедуры U_KREDIT_DELETE: " & aRC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_KREDIT_DELETE: " & Chr(13) & Chr(10) & ex.Message.ToString, "Удаление кредита в виде предварительной оплаты или отсрочки платежа")
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Checks only that the required fields are present, not whether they are in a valid format. It
    ''' stops at the first missing field, beeps, shows a message and focuses that field. The checks
    ''' run in form order: D_CALC, D_BEG, VALK text, VALK name, SUMK.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If tbD_CALC.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректное значение даты.", MsgBoxStyle.Exclamation, Me.Text)
            Me.tbD_CALC.Focus()
            Exit Function
        End If

        If tbD_BEG.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректное значение даты.", MsgBoxStyle.Exclamation, Me.Text)
            Me.tbD_BEG.Focus()
            Exit Function
        End If

        If cmbVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты контракта.", MsgBoxStyle.Exclamation, Me.Text)
            Me.cmbVALK.Focus()
            Exit Function
        End If
        ' The name combo follows the code combo by index, so an empty name means the typed code
        ' matched no list item. Focus therefore goes back to cmbVALK, not to the name combo.
        If cmbNameVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.Exclamation, Me.Text)
            Me.cmbVALK.Focus()
            Exit Function
        End If
        If tbSUMK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма обязательств в валюте цены контракта.", MsgBoxStyle.Exclamation, Me.Text)
            Me.tbSUMK.Focus()
            Exit Function
        End If

        Check = True
    End Function

    ''' <summary>
    ''' Does nothing unless Priz_Clear_Fields is True. Setting the VALK index to -1 also clears
    ''' cmbNameVALK through the mirroring handler.
    ''' </summary>
    Private Sub ClsFields()
        If Priz_Clear_Fields = True Then
            Me.tbD_CALC.Text = ""
            Me.tbD_BEG.Text = ""
            Me.cmbVALK.SelectedIndex = -1
            Me.tbSUMK.Text = ""
            Me.tbSUMK_RESERV.Text = ""
            Me.tbD_RESERV.Text = ""
            Me.tbSUM_RUB_DOLG.Text = ""
            Me.tbNARUSH.Text = ""
        End If
    End Sub
    '-------------------------------------------------------------------------
    Private Sub tbD_CALC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CALC.TextChanged
        ' Every date and sum field uses the same pattern: the text is filtered on each change and
        ' formatted when the field loses focus. Dates use the Date helpers and sums use the Sum
        ' helpers.
        FiltrInputDate(Me.tbD_CALC)
    End Sub
    Private Sub tbD_CALC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CALC.LostFocus
        FormatInputDate(Me.tbD_CALC)
    End Sub
    Private Sub tbD_CALC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CALC.GotFocus
        ' Setting the selection length to 0 means tabbing into a field does not select its whole
        ' text, so the first keystroke does not replace the value.
        Me.tbD_CALC.SelectionLength = 0
    End Sub
    Private Sub tbD_CALC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_CALC.KeyDown
        ' Enter moves focus along a fixed chain: D_CALC, D_BEG, VALK, SUMK, SUMK_RESERV, D_RESERV,
        ' SUM_RUB_DOLG, NARUSH, and then back to D_CALC.
        If e.KeyCode = Keys.Enter Then
            Me.tbD_BEG.Focus()
        End If
    End Sub
    '-------------------------------------------------------------------------
    Private Sub tbD_BEG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_BEG.TextChanged
        FiltrInputDate(Me.tbD_BEG)
    End Sub
    Private Sub tbD_BEG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_BEG.LostFocus
        FormatInputDate(Me.tbD_BEG)
    End Sub
    Private Sub tbD_BEG_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_BEG.GotFocus
        Me.tbD_BEG.SelectionLength = 0
    End Sub
    Private Sub tbD_BEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_BEG.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.cmbVALK.Focus()
        End If
    End Sub
    '-------------------------------------------------------------------------
    Private Sub cmbVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK.KeyPress
        ' Marks the Enter character as handled so the combo does not process it. The KeyDown
        ' handler still moves focus on.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub
    Private Sub cmbVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbSUMK.Focus()
        End If
    End Sub
    '-------------------------------------------------------------------------
    Private Sub tbSUMK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        FiltrInputSum(Me.tbSUMK)
    End Sub
    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        FormatInputSum(Me.tbSUMK)
    End Sub
    Private Sub tbSUMK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.GotFocus
        Me.tbSUMK.SelectionLength = 0
    End Sub
    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbSUMK_RESERV.Focus()
        End If
    End Sub
    '-------------------------------------------------------------------------
    Private Sub tbSUMK_RESERV_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK_RESERV.TextChanged
        FiltrInputSum(Me.tbSUMK_RESERV)
    End Sub
    Private Sub tbSUMK_RESERV_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK_RESERV.LostFocus
        FormatInputSum(Me.tbSUMK_RESERV)
    End Sub
    Private Sub tbSUMK_RESERV_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK_RESERV.GotFocus
        Me.tbSUMK_RESERV.SelectionLength = 0
    End Sub
    Private Sub tbSUMK_RESERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK_RESERV.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbD_RESERV.Focus()
        End If
    End Sub
    '-------------------------------------------------------------------------
    Private Sub tbD_RESERV_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_RESERV.TextChanged
        FiltrInputDate(Me.tbD_RESERV)
    End Sub
    Private Sub tbD_RESERV_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_RESERV.LostFocus
        FormatInputDate(Me.tbD_RESERV)
    End Sub
    Private Sub tbD_RESERV_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_RESERV.GotFocus
        Me.tbD_RESERV.SelectionLength = 0
    End Sub
    Private Sub tbD_RESERV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_RESERV.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbSUM_RUB_DOLG.Focus()
        End If
    End Sub
    '-------------------------------------------------------------------------
    Private Sub tbSUM_RUB_DOLG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RUB_DOLG.TextChanged
        FiltrInputSum(Me.tbSUM_RUB_DOLG)
    End Sub
    Private Sub tbSUM_RUB_DOLG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RUB_DOLG.LostFocus
        FormatInputSum(Me.tbSUM_RUB_DOLG)
    End Sub
    Private Sub tbSUM_RUB_DOLG_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RUB_DOLG.GotFocus
        Me.tbSUM_RUB_DOLG.SelectionLength = 0
    End Sub
    Private Sub tbSUM_RUB_DOLG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_RUB_DOLG.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbNARUSH.Focus()
        End If
    End Sub
    '-------------------------------------------------------------------------
    Private Sub tbNARUSH_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNARUSH.TextChanged
        ' NARUSH is filtered with the number helper and has no LostFocus formatting, yet Add and
        ' Edit still send it through FormatSumForSQL.
        FiltrInputNumber(Me.tbNARUSH)
    End Sub
    Private Sub tbNARUSH_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNARUSH.GotFocus
        Me.tbNARUSH.SelectionLength = 0
    End Sub
    Private Sub tbNARUSH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNARUSH.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the last field wraps round to the first one, so the chain never leaves the
            ' input area.
            Me.tbD_CALC.Focus()
        End If
    End Sub
    '-------------------------------------------------------------------------

    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        ' Keeps the code and name combos on the same index. The two handlers stop calling each
        ' other because setting an index that is already selected raises no further change event.
        cmbNameVALK.SelectedIndex = cmbVALK.SelectedIndex
    End Sub
    Private Sub cmbVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated
        If Len(cmbVALK.Text.Trim) <> 0 Then
            ' Typed text is looked up exactly. An unknown code shows an error, sends focus back to
            ' the combo and clears the name, which also makes Check reject a save.
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim)
            If cmbVALK.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                cmbVALK.Focus()
                cmbNameVALK.SelectedIndex = -1
            End If
        Else
            cmbNameVALK.SelectedIndex = -1
        End If
    End Sub
    Private Sub cmbNameVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged
        cmbVALK.SelectedIndex = cmbNameVALK.SelectedIndex
    End Sub

    Private Sub FrmKREDITD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks the Enter character as handled at form level. Enter then only acts through the
        ' KeyDown focus handlers.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Blanks the four mailbox fields so that stale values from an earlier run cannot be used, then
    ''' shows FrmR2VBK modally and reads back what it left.
    ''' </summary>
    Private Sub btnFillR2VBK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillR2VBK.Click
        strKREDIT_D_BEG = ""
        strKREDIT_VALK = ""
        strKREDIT_SUMK = ""
        strKREDIT_KODOP = ""

        Dim FrmR2VBK As New FrmR2VBK
        FrmR2VBK.ShowDialog()

        ' Nothing is copied unless all three of date, VALK and SUMK came back filled, so
        ' cancelling the dialog leaves the form unchanged.
        If strKREDIT_D_BEG.Trim.Length = 0 Or strKREDIT_VALK.Trim.Length = 0 Or strKREDIT_SUMK.Trim.Length = 0 Then
            Exit Sub
        End If

        tbD_BEG.Text = strKREDIT_D_BEG
        cmbVALK.Text = strKREDIT_VALK
        tbSUMK.Text = strKREDIT_SUMK
        ' Only the two listed KODOP values fill the reserve fields. Any other value clears both of
        ' them.
        If strKREDIT_KODOP = "21030" Or strKREDIT_KODOP = "21020" Then
            ' The reserve sum is 10% of SUMK, formatted with two decimals under the current
            ' culture. For example, a SUMK of 1500 gives 150.00.
            tbSUMK_RESERV.Text = (CDec(tbSUMK.Text) * 0.1).ToString("N2")
            ' The reserve date is D_BEG plus 179 days. Counting D_BEG itself as day 1, that lands
            ' on day 180.
            tbD_RESERV.Text = Format(DateAdd(DateInterval.Day, 179, CDate(tbD_BEG.Text)), "dd.MM.yyyy")
        Else
            tbSUMK_RESERV.Text = ""
            tbD_RESERV.Text = ""
        End If

        tbD_CALC.Focus()
    End Sub

    ''' <summary>
    ''' Works the same way as the R2 fill but copies only date, VALK and SUMK. It does not reset or
    ''' read KODOP and does not touch the reserve fields.
    ''' </summary>
    Private Sub btnFillR3VBK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillR3VBK.Click
        strKREDIT_D_BEG = ""
        strKREDIT_VALK = ""
        strKREDIT_SUMK = ""

        Dim FrmR3VBK As New FrmR3VBK
        FrmR3VBK.ShowDialog()

        ' If any of the three values is blank, the handler exits without changing any control.
        If strKREDIT_D_BEG.Trim.Length = 0 Or strKREDIT_VALK.Trim.Length = 0 Or strKREDIT_SUMK.Trim.Length = 0 Then
            Exit Sub
        End If

        tbD_BEG.Text = strKREDIT_D_BEG
        cmbVALK.Text = strKREDIT_VALK
        tbSUMK.Text = strKREDIT_SUMK

        tbD_CALC.Focus()
    End Sub


End Class
End Namespace
