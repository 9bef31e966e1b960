' Shows the tranches of one record identified by RESIDENT_ID and PS_ID, and adds, edits or deletes
' them through the stored procedures U_TRANSH_SELECT, U_TRANSH_INSERT, U_TRANSH_UPDATE and
' U_TRANSH_DELETE. On load, the shared flag PRIZ_138 decides which calling form supplies the two
' ids, then the code and currency lists are filled and Load_Grid runs. Load_Grid rebuilds the grid
' style ts together with tsColumnsCount, and every later read of a grid cell finds its column
' through GetColNumberByName with that pair. Add and edit first pass Check. All three changes read
' a return code RC from the first result row, and only RC 0 reloads the grid. The currency code
' and currency name lists are kept on the same index.
Imports System.Data.SqlClient
Namespace VELVATIX
Partial Public Class FrmTRANSH

    ''' <summary>
    ''' Must hold "0" or "1" before the form loads. It is shared, so a caller sets it before the
    ''' instance exists. "0" takes the ids from FrmPS_Credit and "1" from FrmPS_Credit_138I.
    ''' </summary>
    Public Shared PRIZ_138 As String = ""

    ''' <summary>
    ''' Copied once in Load and sent to every stored procedure, so all rows shown and changed belong
    ''' to this one pair.
    ''' </summary>
    Private RESIDENT_ID As Integer
    Private PS_ID As Integer

    ''' <summary>
    ''' One style object is reused across reloads. Load_Grid clears its columns each time and counts
    ''' them again in tsColumnsCount, and that pair is what PositionInGrid and GetColNumberByName
    ''' receive.
    ''' </summary>
    Private ts As New DataGridTableStyle()
    Private tsColumnsCount As Integer = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FrmTRANSH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' And binds tighter than Or, so this reads as (neither "0" nor "1") or blank. Only "0" or
        ' "1" get past it: "1" passes, while "2" or "" close the form.
        If PRIZ_138 <> "0" And PRIZ_138 <> "1" Or PRIZ_138.Trim.Length = 0 Then
            Common.MsgError("Не определена форма вызова.", Me.Text)
            ' The flag is cleared only on this failure path, so a valid flag stays set for the
            ' next opening.
            PRIZ_138 = ""
            Me.Close()
            Exit Sub
        End If

        ' Load_Grid turns edit and delete back on when rows exist, so it repeats this role check
        ' after its own row-count rule.
        If gUserRole = "AUDIT" Then
            btnAdd.Enabled = False
            btnDel.Enabled = False
            btnEdit.Enabled = False
        End If

        If PRIZ_138 = "0" Then
            RESIDENT_ID = FrmPS_Credit.RESIDENT_ID_Saved
            PS_ID = FrmPS_Credit.ID_Saved
        Else
            RESIDENT_ID = FrmPS_Credit_138I.RESIDENT_ID_Saved
            PS_ID = FrmPS_Credit_138I.ID_Saved
        End If

        cmbKODP.Items.Clear()
        Dim ret_code As Integer
        ' With return code 0 the code list is left with no selection. Load_Grid then picks the
        ' code from the current row.
        ret_code = VK.POGASHENRead(cmbKODP, "2")
        If ret_code = 0 Then cmbKODP.SelectedIndex = -1

        cmbVALK.Items.Clear()
        cmbNameVALK.Items.Clear()
        ' Fills both currency boxes in one call. Their items must line up by index, because the
        ' two SelectedIndexChanged handlers copy the index across.
        ret_code = VK.DogovorVALKRead(RESIDENT_ID, PS_ID, 0, cmbVALK, cmbNameVALK)
        ' Load_Grid below resets this selection and then takes the currency from the current row;
        ' with no tranche yet the first currency is selected again.
        If ret_code = 0 Then cmbVALK.SelectedIndex = 0

        Load_Grid(0)
        ' Runs only when the grid is bound and has zero rows. In that case Load_Grid left the
        ' currency empty, so the first currency becomes the default for a new tranche.
        If ret_code = 0 AndAlso gridTRANSH.DataSource IsNot Nothing AndAlso _
           gridTRANSH.BindingContext(gridTRANSH.DataSource, gridTRANSH.DataMember).Count = 0 Then cmbVALK.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' pID is the tranche to make current after reloading. Load and delete pass 0, and insert and
    ''' edit pass the affected TRANSH_ID.
    ''' </summary>
    Private Sub Load_Grid(ByVal pID As Integer)
        Dim i As Integer
        Dim sqlDa As SqlDataAdapter
        Dim ds As New DataSet()

        ' Clears the edit fields first, so if the query fails they stay blank instead of showing
        ' an older row.
        tbSUM_TR.Text = ""
        cmbKODP.SelectedIndex = -1
        cmbVALK.SelectedIndex = -1

        Try

            sqlDa = New SqlDataAdapter("EXECUTE U_TRANSH_SELECT  @RESIDENT_ID = " + Me.RESIDENT_ID.ToString + ", " + _
                                                               "@PS_ID       = " + Me.PS_ID.ToString _
                                       , gConString)
            sqlDa.Fill(ds, "U_TRANSH")

            ' The styles are detached before rebinding and are added again only after ts has been
            ' rebuilt for the new table.
            gridTRANSH.TableStyles.Clear()
            gridTRANSH.DataSource = ds
            gridTRANSH.DataMember = "U_TRANSH"
            ts.GridColumnStyles.Clear()

            ts.AllowSorting = True
            ts.ReadOnly = True
            ' Header texts are set below but not shown while this is False.
            ts.ColumnHeadersVisible = False
            ts.MappingName = "U_TRANSH"
            ts.RowHeadersVisible = True
            ts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            ts.AlternatingBackColor = System.Drawing.Color.LightGray
            ts.BackColor = System.Drawing.Color.WhiteSmoke
            ts.PreferredRowHeight = 19
            tsColumnsCount = 0
            ' Edit and delete need a current row, because both read TRANSH_ID from it, so they are
            ' enabled only when rows came back.
            If ds.Tables(0).Rows.Count > 0 Then
                btnEdit.Enabled = True
                btnDel.Enabled = True
            Else
                btnEdit.Enabled = False
                btnDel.Enabled = False
            End If
            If gUserRole = "AUDIT" Then
                btnAdd.Enabled = False
                btnDel.Enabled = False
                btnEdit.Enabled = False
            End If

            ' Only the seven names below get a column style. Once a style has columns, the
            ' DataGrid shows just those. Styles are added in result-set order, so a column's index
            ' depends on the order the procedure returns.
            For i = 0 To ds.Tables(0).Columns.Count - 1
                Dim dgTC As New DataGridTextBoxColumn()
                dgTC.ReadOnly = True
                dgTC.NullText = ""
                dgTC.Alignment = HorizontalAlignment.Left
                Select Case Trim(ds.Tables(0).Columns(i).ColumnName)
                    Case "TRANSH_ID"
                        dgTC.HeaderText = "TRANSH_ID"
                        dgTC.MappingName = "TRANSH_ID"
                        ' Zero width hides the key but keeps it as a grid column, which lets edit
                        ' and delete read it with gridTRANSH.Item.
                        dgTC.Width = 0
                        ts.GridColumnStyles.Add(dgTC)
                        tsColumnsCount += 1

                    Case "SUM_TR"
                        dgTC.HeaderText = "Сумма транша   "
                        dgTC.MappingName = "SUM_TR"
                        dgTC.Width = 100
                        dgTC.Alignment = HorizontalAlignment.Right
                        ' N2 shows two decimals, for example 1500 as 1,500.00 in the current
                        ' culture.
                        dgTC.Format = "N2"
                        ts.GridColumnStyles.Add(dgTC)
                        tsColumnsCount += 1

                    Case "KODP"
                        dgTC.HeaderText = "Код срока погашения"
                        dgTC.MappingName = "KODP"
                        dgTC.Width = 130
                        dgTC.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgTC)
                        tsColumnsCount += 1

                    Case "VALK"
                        dgTC.HeaderText = "Код валюты цены"
                        dgTC.MappingName = "VALK"
                        dgTC.Width = 100
                        dgTC.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgTC)
                        tsColumnsCount += 1

                    Case "D_LOAD"
                        dgTC.HeaderText = "Дата приёма/загрузки из Xml-файла"
                        dgTC.MappingName = "D_LOAD"
                        dgTC.Width = 150
                        dgTC.Alignment = HorizontalAlignment.Center
                        dgTC.Format = "dd.MM.yyyy HH:mm"
                        ts.GridColumnStyles.Add(dgTC)
                        tsColumnsCount += 1

                    Case "SRC_LOAD"
                        dgTC.HeaderText = "Источник Xml-файла"
                        dgTC.MappingName = "SRC_LOAD"
                        dgTC.Width = 150
                        dgTC.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgTC)
                        tsColumnsCount += 1

                    Case "D_OZHID"
                        dgTC.HeaderText = "Ожидаемая дата поступления транша"
                        dgTC.MappingName = "D_OZHID"
                        dgTC.Width = 180
                        dgTC.Alignment = HorizontalAlignment.Center
                        dgTC.Format = "dd.MM.yyyy"
                        ts.GridColumnStyles.Add(dgTC)
                        tsColumnsCount += 1

                End Select

            Next i

            gridTRANSH.TableStyles.Clear()
            gridTRANSH.TableStyles.Add(ts)

            ' Receives the row count, the style, the key column name TRANSH_ID and pID, which
            ' decides the current row after reloading.
            Call PositionInGrid("FrmTRANSH", 0, gridTRANSH, ds.Tables(0).Rows.Count, _
                                ts, tsColumnsCount, "TRANSH_ID", pID)

            ' Same copy into the edit fields as gridTRANSH_CurrentCellChanged; the two blocks have
            ' to stay in step.
            If gridTRANSH.CurrentRowIndex >= 0 Then
                If IsDBNull(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "SUM_TR"))) Then
                    tbSUM_TR.Text = ""
                Else
                    tbSUM_TR.Text = gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "SUM_TR")).ToString.Trim
                End If

                ' A stored zero that reads back as "0" is shown as "0.00", the same text Check
                ' puts into an empty sum.
                If tbSUM_TR.Text.Trim = "0" Then
                    tbSUM_TR.Text = "0.00"
                End If

                ' FindString matches by prefix, so a stored code selects the first item that
                ' begins with it. Insert and update send back only the first character of the item
                ' text, via Mid(..., 1, 1). No match gives -1 and an empty box.
                cmbKODP.SelectedIndex = cmbKODP.FindString(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "KODP")).ToString.Trim _
                                                         )

                ' The currency must match an item exactly. Otherwise the index is -1 and the name
                ' box is cleared through the index sync.
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "VALK")).ToString.Trim _
                                                         )

            End If

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_TRANSH_SELECT: " + vbCrLf + _
                    ex.Message.ToString, Me.Text)
        Finally
            ' Runs on success and on error alike, so the shared connection is closed before the
            ' next call.
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Only Check guards the call. On RC 0 the grid reloads on the new tranche; any other code
    ''' leaves the typed values on screen so they can be corrected.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim sqlDa As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer

        If Not Me.Check Then
            Exit Sub
        End If

        Try
            ' The currency and user go in as parameters, while the other values are written into
            ' the text. A blank expected date becomes NULL. @TRANSH_ID and @RC are sent as 0, and
            ' the real values are read back from the result row.
            sqlDa = New SqlDataAdapter("EXECUTE U_TRANSH_INSERT @RESIDENT_ID   = " + Me.RESIDENT_ID.ToString + ", " + _
                                                               "@PS_ID         = " + Me.PS_ID.ToString + ", " + _
                                                               "@KODP          = '" + Mid(cmbKODP.Text.Trim, 1, 1) + "', " + _
                                                               "@VALK          = " + IIf(cmbVALK.Text.Trim.Length = 0, "NULL", "@pVALK").ToString + ", " + _
                                                               " @SUM_TR        = " + FormatSumForSQL(tbSUM_TR.Text.Trim) + ", " + _
                                                               "@D_OZHID       = " + IIf(tbD_OZHID.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_OZHID.Text.Trim)).ToString + ", " + _
                                                               "@USER_ID	    = @pUSER_ID, " + _
                                                               "@TRANSH_ID     = 0, " + _
                                                               "@RC            = 0" _
                                       , gConString)
            sqlDa.SelectCommand.Parameters.AddWithValue("@pVALK", cmbVALK.Text.Trim)
            ' A Nothing user name is sent as an empty string so the parameter always has a value.
            sqlDa.SelectCommand.Parameters.AddWithValue("@pUSER_ID", If(gAppUserName, ""))
            sqlDa.Fill(ds)
            ' The procedure must return a row with an RC column in its first result set. If it
            ' does not, the indexing throws and the catch below reports it.
            RC = Convert.ToInt32(ds.Tables(0).Rows(0)("RC"))

            ' Each known nonzero code shows its own message and returns without reloading. Codes
            ' not listed fall to Case Else.
            Select Case RC
                Case 10
                    Common.MsgError("Ошибка при добавлении транша.", Me.Text)
                    Exit Sub
                Case 2
                    Common.MsgError("ПС не найден.", Me.Text)
                    Exit Sub
                Case 20
                    Common.MsgError("Ошибка при вычислении идентификатора транша.", Me.Text)
                    Exit Sub
                Case 40
                    Common.MsgError("Код срока погашения отсутствует в справочнике или не соответствует идентификации ПС (по 117-И или по 138-И).", Me.Text)
                    Exit Sub
                Case 50
                    Common.MsgError("Код валюты отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 100
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 200
                    Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Транш добавлен.", vbInformation + vbOKOnly, Me.Text)
                    ' The new id comes from the TRANSH_ID column of the same result row, so the
                    ' reloaded grid is positioned on the added tranche.
                    Load_Grid(Convert.ToInt32(ds.Tables(0).Rows(0)("TRANSH_ID")))
                    tbSUM_TR.Focus()
                Case Else
                    ' An unexpected RC is shown with its number and a separate caption, so it
                    ' stands out from user errors.
                    Common.MsgError("Необработанный код возврата процедуры U_TRANSH_INSERT: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_TRANSH_INSERT: " + vbCrLf + _
                    ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Works on the current grid row. Its hidden TRANSH_ID names the tranche to update, and the
    ''' edit fields supply the new values.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        Dim sqlDa As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer

        If Not Me.Check Then
            Exit Sub
        End If

        Try
            ' Same value rules as insert: first character of the code, NULL for an empty currency
            ' or date, and currency and user as parameters.
            sqlDa = New SqlDataAdapter("EXECUTE U_TRANSH_UPDATE @RESIDENT_ID   = " + Me.RESIDENT_ID.ToString + ", " + _
                                                            "@PS_ID         = " + Me.PS_ID.ToString + ", " + _
                                                            "@TRANSH_ID 	= " + gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "TRANSH_ID")).ToString.Trim + ", " + _
                                                            "@KODP          = '" + Mid(cmbKODP.Text.Trim, 1, 1) + "', " + _
                                                            "@VALK          = " + IIf(cmbVALK.Text.Trim.Length = 0, "NULL", "@pVALK").ToString + ", " + _
                                                            " @SUM_TR        = " + FormatSumForSQL(tbSUM_TR.Text.Trim) + ", " + _
                                                            "@D_OZHID       = " + IIf(tbD_OZHID.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_OZHID.Text.Trim)).ToString + ", " + _
                                                            "@USER_ID	    = @pUSER_ID, " + _
                                                            "@RC            = 0" _
                                        , gConString)
            sqlDa.SelectCommand.Parameters.AddWithValue("@pVALK", cmbVALK.Text.Trim)
            sqlDa.SelectCommand.Parameters.AddWithValue("@pUSER_ID", If(gAppUserName, ""))
            sqlDa.Fill(ds)
            ' The RC codes and messages match insert, except that 10 reports a failed change.
            RC = Convert.ToInt32(ds.Tables(0).Rows(0)("RC"))

            Select Case RC
                Case 10
                    Common.MsgError("Ошибка при изменении транша.", Me.Text)
                    Exit Sub
                Case 2
                    Common.MsgError("ПС не найден.", Me.Text)
                    Exit Sub
                Case 20
                    Common.MsgError("Ошибка при вычислении идентификатора транша.", Me.Text)
                    Exit Sub
                Case 40
                    Common.MsgError("Код срока погашения отсутствует в справочнике или не соответствует идентификации ПС (по 117-И или по 138-И).", Me.Text)
                    Exit Sub
                Case 50
                    Common.MsgError("Код валюты отсутствует в справочнике.", Me.Text)
                    Exit Sub
                Case 100
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 200
                    Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Транш изменён.", _
                             MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Me.Text)
                    ' The key is read from the current row before the reload clears it, so the
                    ' grid comes back on the same tranche. The cell value is converted to the
                    ' Integer parameter.
                    Load_Grid(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "TRANSH_ID")))
                    tbSUM_TR.Focus()
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_TRANSH_UPDATE: " + RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_TRANSH_UPDATE: " + vbCrLf + _
                    ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Deletion skips Check because only the current row's TRANSH_ID is sent. A current row is
    ''' checked first, then the user must confirm.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Dim sqlDa As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer

        If gridTRANSH.CurrentRowIndex < 0 Then
            MsgBox("Транш не выбран.", vbInformation + vbOKOnly, Me.Text)
            Exit Sub
        End If

        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete.
        Select Case MsgBox("Вы действительно хотите удалить транш ?", _
             MsgBoxStyle.Question + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, Me.Text)
            ' Cancel needs no action, so this branch is empty.
            Case MsgBoxResult.Cancel
            Case MsgBoxResult.Ok
                Try
                    sqlDa = New SqlDataAdapter("EXECUTE U_TRANSH_DELETE  @RESIDENT_ID   = " + Me.RESIDENT_ID.ToString + ", " + _
                                                                          "@PS_ID         = " + Me.PS_ID.ToString + ", " + _
                                                                          "@TRANSH_ID 	= " + gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "TRANSH_ID")).ToString.Trim + ", " + _
                                                                          "@USER_ID	    = @pUSER_ID, " + _
                                                                          "@RC            = 0" _
                                               , gConString)
                    sqlDa.SelectCommand.Parameters.AddWithValue("@pUSER_ID", If(gAppUserName, ""))
                    sqlDa.Fill(ds)
                    RC = Convert.ToInt32(ds.Tables(0).Rows(0)("RC"))

                    ' The delete procedure has fewer return codes than insert and update. Anything
                    ' else falls to Case Else.
                    Select Case RC
                        Case 10
                            Common.MsgError("Ошибка при удалении транша.", Me.Text)
                            Exit Sub
                        Case 100
                            Common.MsgError("Ошибка при регистрации события.", Me.Text)
                            Exit Sub
                        Case 200
                            Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                            Exit Sub
                        Case 0
                            MsgBox("Транш удалён.", vbInformation + vbOKOnly, Me.Text)
                            ' The deleted id no longer exists, so 0 is passed for positioning.
                            Load_Grid(0)
                            tbSUM_TR.Focus()
                        Case Else
                            Common.MsgError("Необработанный код возврата процедуры U_TRANSH_DELETE: " + RC.ToString, "Сообщение для программиста")
                            Exit Sub
                    End Select

                Catch ex As Exception
                    Common.MsgError("Ошибка при выполнении хранимой процедуры U_TRANSH_DELETE: " + vbCrLf + _
                            ex.Message.ToString, Me.Text)
                Finally
                    gConString.Close()
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Returns False at the first rule that fails and focuses the offending field. Return True is
    ''' reached only when every rule passes.
    ''' </summary>
    Private Function Check() As Boolean
        Dim Err As Exception

        Check = False

        ' An empty sum is not an error. It becomes "0.00" and is sent as zero.
        If tbSUM_TR.Text.Trim.Length = 0 Then
            tbSUM_TR.Text = "0.00"
        Else
            Try
                ' A negative amount, for example "-5", is rejected with a message.
                If CDbl(tbSUM_TR.Text) < 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", _
                           vbExclamation + vbOKOnly, Me.Text)
                    tbSUM_TR.Focus()
                    Exit Function
                End If
            Catch Err
                Exit Function
            End Try
        End If

        ' The code must be non-empty, because its first character is what insert and update send.
        If cmbKODP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код срока погашения.", _
                   vbExclamation + vbOKOnly, Me.Text)
            cmbKODP.Focus()
            Exit Function
        End If

        If cmbVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены контракта.", _
                   vbExclamation + vbOKOnly, Me.Text)
            cmbVALK.Focus()
            Exit Function
        End If

        ' An empty name with a non-empty code means the typed code matched no item. The index sync
        ' and cmbVALK_Validated clear the name in that case, so this catches unknown currencies.
        If cmbNameVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты документа отсутствует в справочнике.", _
                   vbExclamation + vbOKOnly, Me.Text)
            cmbVALK.Focus()
            Exit Function
        End If

        Return True

    End Function


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leaves the cursor in place without selecting the text when the box gets focus.
    ''' </summary>
    Private Sub tbSUM_TR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_TR.GotFocus
        tbSUM_TR.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter moves focus in a ring: sum, then repayment code, then currency, then back to sum.
    ''' </summary>
    Private Sub tbSUM_TR_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_TR.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            cmbKODP.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Marks the Return character as handled so it is not processed as input. Focus moves in
    ''' KeyDown.
    ''' </summary>
    Private Sub tbSUM_TR_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbSUM_TR.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbKODP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODP.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            cmbVALK.Focus()
        End If
    End Sub

    Private Sub cmbKODP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKODP.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Also marks Return as handled at form level.
    ''' </summary>
    Private Sub FrmTRANSH_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Each move in the grid copies the current row's sum, code and currency into the edit fields,
    ''' using the same rules as the end of Load_Grid.
    ''' </summary>
    Private Sub gridTRANSH_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridTRANSH.CurrentCellChanged
        If gridTRANSH.CurrentRowIndex >= 0 Then

            If IsDBNull(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "SUM_TR"))) Then
                tbSUM_TR.Text = ""
            Else
                tbSUM_TR.Text = gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "SUM_TR")).ToString.Trim
            End If

            If tbSUM_TR.Text.Trim = "0" Then
                tbSUM_TR.Text = "0.00"
            End If

            cmbKODP.SelectedIndex = cmbKODP.FindString(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "KODP")).ToString.Trim _
                                                     )

            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(gridTRANSH.Item(gridTRANSH.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "VALK")).ToString.Trim _
                                                     )

        End If
    End Sub

    ''' <summary>
    ''' Every text change passes the box to FiltrInputSum.
    ''' </summary>
    Private Sub tbSUM_TR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_TR.TextChanged
        FiltrInputSum(tbSUM_TR)
    End Sub

    ''' <summary>
    ''' On leaving the box, its text goes through FormatInputSum.
    ''' </summary>
    Private Sub tbSUM_TR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_TR.LostFocus
        FormatInputSum(tbSUM_TR)
    End Sub

    ''' <summary>
    ''' Keeps the name on the same index as the code. Setting an index that is already current
    ''' raises no new event, so the two handlers do not loop.
    ''' </summary>
    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        cmbNameVALK.SelectedIndex = cmbVALK.SelectedIndex
    End Sub

    Private Sub cmbVALK_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tbSUM_TR.Focus()
        End If
    End Sub

    Private Sub cmbVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Resolves a typed currency by exact match. If no item matches, the index stays -1, focus
    ''' returns, and the name is cleared so that Check rejects the save.
    ''' </summary>
    Private Sub cmbVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated
        If cmbVALK.Text.Trim.Length <> 0 Then
            cmbVALK.SelectedIndex = cmbVALK.FindStringExact(cmbVALK.Text.Trim)
            If cmbVALK.SelectedIndex < 0 Then
                Common.MsgError("Код валюты отсутствует в списке.", "Сообщение")
                cmbVALK.Focus()
                cmbNameVALK.SelectedIndex = -1
            End If
        Else
            ' An emptied code also clears the name, so the pair never shows a name without a code.
            cmbNameVALK.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' The reverse of the code-to-name sync: choosing a name selects the code at the same index.
    ''' </summary>
    Private Sub cmbNameVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged
        cmbVALK.SelectedIndex = cmbNameVALK.SelectedIndex
    End Sub

    Private Sub cmbNameVALK_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tbSUM_TR.Focus()
        End If
    End Sub

    Private Sub cmbNameVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Selects the current row on every repaint so it stays highlighted after reloads and clicks.
    ''' </summary>
    Private Sub gridTRANSH_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridTRANSH.Paint
        If gridTRANSH.CurrentRowIndex >= 0 Then
            gridTRANSH.Select(gridTRANSH.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Every text change passes the date box to FiltrInputDate, and leaving it calls
    ''' FormatInputDate. A blank result is sent to the procedures as NULL.
    ''' </summary>
    Private Sub tbD_OZHID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OZHID.TextChanged
        FiltrInputDate(tbD_OZHID)
    End Sub

    Private Sub tbD_OZHID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OZHID.LostFocus
        FormatInputDate(tbD_OZHID)
    End Sub

    ''' <summary>
    ''' Enter in the expected-date box moves focus to the currency.
    ''' </summary>
    Private Sub tbD_OZHID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_OZHID.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            cmbVALK.Focus()
        End If
    End Sub
End Class
End Namespace
