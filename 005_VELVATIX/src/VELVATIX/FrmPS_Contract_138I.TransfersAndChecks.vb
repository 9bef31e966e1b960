' Loads and validates two groups of fields on the contract form: the PS_PEREVOD transfer records
' and the permit fields. Load_PS_PEREVOD runs a stored procedure keyed by the form's saved
' resident and PS IDs. It binds the result to gridPS_PEREVOD with a rebuilt table style, moves to
' a requested record and copies that row into the edit text boxes. CheckRazreshen and
' Check_PS_PEREVOD read those text boxes back. They stop at the first failing field with a
' warning, focus that field, and return True only when every check passes.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pID is not part of the query. It only picks the row that PositionInGrid moves to by matching
    ''' the PEREVOD_ID column, so the rows loaded depend only on RESIDENT_ID_Saved and ID_Saved.
    ''' </summary>
    Private Sub Load_PS_PEREVOD(ByVal pID As Integer)

        Dim adapter As SqlDataAdapter
        Dim ds As New DataSet
        ' c_col is typed Object, so properties such as width and format are resolved at run time
        ' through late binding rather than checked at compile time.
        Dim i As Integer, c_col As Object

        ' The boxes are cleared first so that an empty result leaves no values from a previously
        ' shown record.
        tbNPP_PS_PEREVOD.Text = ""
        tbREGNB1_PS_PEREVOD.Text = ""
        tbREGNB2_PS_PEREVOD.Text = ""
        tbD_OFORM_PEREVOD_PS_PEREVOD.Text = ""
        tbD_CLOSE_PS_PEREVOD.Text = ""
        tbO_CLOSE_PS_PEREVOD.Text = ""

        Try

            ' Both IDs are integers turned into text and placed directly into the EXECUTE
            ' statement, and gConString is passed as the connection.
            adapter = New SqlDataAdapter("EXECUTE U_PS_PEREVOD_SELECT " & _
                " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                ", @PS_ID       = " & ID_Saved.ToString _
                , gConString)

            adapter.Fill(ds, "U_PS_PEREVOD")
            gridPS_PEREVOD.TableStyles.Clear()
            gridPS_PEREVOD.DataSource = ds


            gridPS_PEREVOD.DataMember = "U_PS_PEREVOD"

            ' The counter tracks how many column styles are added below. GetColNumberByName
            ' receives it together with the style to find columns by name, so it must be reset
            ' along with the styles.
            tsgridPS_PEREVODColumnsCount = 0
            tsgridPS_PEREVOD.GridColumnStyles.Clear()
            tsgridPS_PEREVOD.AllowSorting = True
            tsgridPS_PEREVOD.ReadOnly = True
            tsgridPS_PEREVOD.ColumnHeadersVisible = False
            ' MappingName must equal the table name used in Fill and DataMember, otherwise the
            ' grid does not apply this style.
            tsgridPS_PEREVOD.MappingName = "U_PS_PEREVOD"

            tsgridPS_PEREVOD.RowHeadersVisible = True
            tsgridPS_PEREVOD.AlternatingBackColor = Color.LightGray
            tsgridPS_PEREVOD.BackColor = Color.WhiteSmoke
            tsgridPS_PEREVOD.PreferredRowHeight = 19

            ' Edit and delete act on a selected row, so they are disabled when the procedure
            ' returns nothing.
            If ds.Tables(0).Rows.Count <= 0 Then
                btnEdit.Enabled = False
                btnDel.Enabled = False
            Else    'ds.Tables(0).Rows.Count > 0
                btnEdit.Enabled = True
                btnDel.Enabled = True
            End If

            ' This check runs after the row-count branch, so the AUDIT role keeps all three
            ' buttons off even when rows exist.
            If gUserRole = "AUDIT" Then
                btnAdd.Enabled = False
                btnEdit.Enabled = False
                btnDel.Enabled = False
            End If

            ' Only columns named in the cases below get a style. Any other column the procedure
            ' returns is left out of the grid and not counted.
            For i = 0 To ds.Tables(0).Columns.Count - 1
                c_col = New DataGridTextBoxColumn
                c_col.ReadOnly = True
                c_col.NullText = ""
                c_col.Alignment = HorizontalAlignment.Left
                Select Case Trim(ds.Tables(0).Columns.Item(i).ColumnName)
                    Case "PEREVOD_ID"
                        c_col.HeaderText = "PEREVOD_ID"
                        c_col.MappingName = "PEREVOD_ID"
                        ' Width 0 hides the key column but keeps it in the style, so
                        ' PositionInGrid can match pID against it.
                        c_col.width = 0
                        tsgridPS_PEREVOD.GridColumnStyles.Add(c_col)
                        tsgridPS_PEREVODColumnsCount = tsgridPS_PEREVODColumnsCount + 1
                    Case "NPP"
                        c_col.HeaderText = "№ п/п"
                        c_col.MappingName = "NPP"
                        c_col.width = 250
                        c_col.Alignment = HorizontalAlignment.Center
                        tsgridPS_PEREVOD.GridColumnStyles.Add(c_col)
                        tsgridPS_PEREVODColumnsCount = tsgridPS_PEREVODColumnsCount + 1
                    Case "REGNB"
                        c_col.HeaderText = "Рег.номер банка ПС"
                        c_col.MappingName = "REGNB"
                        c_col.width = 150
                        c_col.Alignment = HorizontalAlignment.Center
                        tsgridPS_PEREVOD.GridColumnStyles.Add(c_col)
                        tsgridPS_PEREVODColumnsCount = tsgridPS_PEREVODColumnsCount + 1
                    Case "D_OFORM_PEREVOD"
                        c_col.HeaderText = "Дата принятия ПС при его переводе"
                        c_col.MappingName = "D_OFORM_PEREVOD"
                        c_col.width = 150
                        c_col.Alignment = HorizontalAlignment.Center
                        c_col.format = "dd.MM.yyyy"
                        tsgridPS_PEREVOD.GridColumnStyles.Add(c_col)
                        tsgridPS_PEREVODColumnsCount = tsgridPS_PEREVODColumnsCount + 1
                    Case "D_CLOSE"
                        c_col.HeaderText = "Дата закрытия ПС"
                        c_col.MappingName = "D_CLOSE"
                        c_col.width = 150
                        c_col.Alignment = HorizontalAlignment.Center
                        c_col.format = "dd.MM.yyyy"
                        tsgridPS_PEREVOD.GridColumnStyles.Add(c_col)
                        tsgridPS_PEREVODColumnsCount = tsgridPS_PEREVODColumnsCount + 1
                    Case "O_CLOSE"
                        c_col.HeaderText = "Основание закрытия ПС"
                        c_col.MappingName = "O_CLOSE"
                        c_col.width = 100
                        c_col.Alignment = HorizontalAlignment.Left
                        tsgridPS_PEREVOD.GridColumnStyles.Add(c_col)
                        tsgridPS_PEREVODColumnsCount = tsgridPS_PEREVODColumnsCount + 1
                    Case "D_LOAD"
                        c_col.HeaderText = "Дата приёма/загрузки из Xml-файла"
                        c_col.MappingName = "D_LOAD"
                        c_col.width = 120
                        c_col.Alignment = HorizontalAlignment.Center
                        c_col.format = "dd.MM.yyyy HH:mm"
                        tsgridPS_PEREVOD.GridColumnStyles.Add(c_col)
                        tsgridPS_PEREVODColumnsCount = tsgridPS_PEREVODColumnsCount + 1
                    Case "SRC_LOAD"
                        c_col.HeaderText = "Источник Xml-файла"
                        c_col.MappingName = "SRC_LOAD"
                        c_col.width = 120
                        c_col.Alignment = HorizontalAlignment.Center
                        tsgridPS_PEREVOD.GridColumnStyles.Add(c_col)
                        tsgridPS_PEREVODColumnsCount = tsgridPS_PEREVODColumnsCount + 1
                End Select
            Next i

            ' The styles are cleared again right before adding, so the grid holds exactly one
            ' style: the one just rebuilt.
            gridPS_PEREVOD.TableStyles.Clear()
            gridPS_PEREVOD.TableStyles.Add(tsgridPS_PEREVOD)
            ' And evaluates both sides. The row-count test keeps the row copy below from running
            ' on an empty table.
            If gridPS_PEREVOD.CurrentRowIndex >= 0 And ds.Tables(0).Rows.Count > 0 Then
                gridPS_PEREVOD.Select(gridPS_PEREVOD.CurrentRowIndex)

                ' Moves the current row to the one whose PEREVOD_ID equals pID. The text boxes
                ' below then read from whichever row ends up current.
                PositionInGrid("FrmPS_Contract_138I(PS_PEREVOD)", 0, gridPS_PEREVOD, ds.Tables(0).Rows.Count, tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "PEREVOD_ID", pID)

                ' Each column index is looked up by name through the style, so the reads do not
                ' depend on the order in which the procedure returns its columns.
                If IsDBNull(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "NPP"))) Then
                    tbNPP_PS_PEREVOD.Text = ""
                Else
                    tbNPP_PS_PEREVOD.Text = gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "NPP"))
                End If

                If IsDBNull(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "REGNB"))) Then
                    tbREGNB1_PS_PEREVOD.Text = ""
                Else
                    ' REGNB is split across two boxes. Characters 1–4 go to the first box and
                    ' characters 6–9 to the second, so the fifth character is not shown. For
                    ' example, 1234X5678 gives 1234 and 5678.
                    tbREGNB1_PS_PEREVOD.Text = Mid(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "REGNB")), 1, 4)
                End If

                If IsDBNull(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "REGNB"))) Then
                    tbREGNB2_PS_PEREVOD.Text = ""
                Else
                    tbREGNB2_PS_PEREVOD.Text = Mid(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "REGNB")), 6, 4)
                End If

                If IsDBNull(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "D_OFORM_PEREVOD"))) Then
                    tbD_OFORM_PEREVOD_PS_PEREVOD.Text = ""
                Else
                    ' Dates are formatted as dd.MM.yyyy, the same pattern as the grid columns, so
                    ' the boxes show no time part.
                    tbD_OFORM_PEREVOD_PS_PEREVOD.Text = Format(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "D_OFORM_PEREVOD")), "dd.MM.yyyy")
                End If

                If IsDBNull(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "D_CLOSE"))) Then
                    tbD_CLOSE_PS_PEREVOD.Text = ""
                Else
                    tbD_CLOSE_PS_PEREVOD.Text = Format(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "D_CLOSE")), "dd.MM.yyyy")
                End If


                If IsDBNull(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "O_CLOSE"))) Then
                    tbO_CLOSE_PS_PEREVOD.Text = ""
                Else
                    tbO_CLOSE_PS_PEREVOD.Text = gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "O_CLOSE"))
                End If

            End If 'gridPS_PEREVOD.CurrentRowIndex >= 0 

        Catch exp As Exception
            ' An exception from the query, binding or row reads is shown to the user here instead
            ' of propagating, and the form keeps whatever state it reached.
            MsgError("Ошибка при выполнении хранимой процедуры U_RAZRESH_SELECT: " & vbCrLf & exp.Message.ToString, Me.Text)

        Finally
            ' The connection is closed whether or not the load succeeded. Fill opens and closes a
            ' closed connection by itself, so this matters when the connection was already open.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The permit fields are optional as a group. When all five are empty the function returns True
    ''' without further checks, but once any one is filled every field must be valid.
    ''' </summary>
    Private Function CheckRazreshen() As Boolean
        CheckRazreshen = False

        If cmbVALK4.Text.Trim.Length > 0 Or _
            tbN_RAZR.Text.Trim.Length > 0 Or _
            tbD_RAZR.Text.Trim.Length > 0 Or _
            tbSUM_RAZR.Text.Trim.Length > 0 Or _
            tbD_END_RAZR.Text.Trim.Length > 0 Then

            ' Each check below beeps, shows an exclamation-style box (48), switches to TabVBK so
            ' the field is visible, focuses it and exits with the result still False. Only the
            ' first failing field is reported.
            If cmbVALK4.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует код валюты цены контракта разрешения.", 48, Me.Text)
                TabPS_Contract.SelectedTab = TabVBK
                cmbVALK4.Focus()
                Exit Function
            End If

            ' An empty name next to a filled code means the code was not found in the currency
            ' reference. This is reported as a separate error once the code itself is present.
            If cmbNameVALK4.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Код валюты цены контракта, указанный в разрешении, отсутствует в справочнике.", 48, Me.Text)
                TabPS_Contract.SelectedTab = TabVBK
                cmbVALK4.Focus()
                Exit Function
            End If

            If tbN_RAZR.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует номер разрешения.", 48, Me.Text)
                TabPS_Contract.SelectedTab = TabVBK
                tbN_RAZR.Focus()
                Exit Function
            End If

            ' Only emptiness is tested here. The date's value is compared with the end date
            ' further down.
            If tbD_RAZR.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Некорректная дата разрешения.", 48, Me.Text)
                TabPS_Contract.SelectedTab = TabVBK
                tbD_RAZR.Focus()
                Exit Function
            End If

            If tbSUM_RAZR.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует сумма разрешения.", 48, Me.Text)
                TabPS_Contract.SelectedTab = TabVBK
                tbSUM_RAZR.Focus()
                Exit Function
            End If

            Try
                ' CDbl parses using the current culture. Text that is not a number throws and
                ' lands in the Catch with the same message, and 0 or -5 fail this test, so only
                ' positive sums pass.
                If CDbl(tbSUM_RAZR.Text) <= 0.0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы разрешения.", 48, Me.Text)
                    TabPS_Contract.SelectedTab = TabVBK
                    tbSUM_RAZR.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы разрешения.", 48, Me.Text)
                TabPS_Contract.SelectedTab = TabVBK
                tbSUM_RAZR.Focus()
                Exit Function
            End Try

            If tbD_END_RAZR.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Некорректная дата окончания действия разрешения.", 48, Me.Text)
                TabPS_Contract.SelectedTab = TabVBK
                tbD_END_RAZR.Focus()
                Exit Function
            Else
                ' The dates are compared through FormatDateForEqual's results. Because of >=, the
                ' same day for both fails; the end date must be strictly later than the issue
                ' date.
                If FormatDateForEqual(tbD_RAZR.Text.Trim) >= FormatDateForEqual(tbD_END_RAZR.Text.Trim) Then
                    Beep()
                    MsgBox("Дата окончания действия разрешения должна быть больше даты выдачи разрешения.", 48, Me.Text)
                    TabPS_Contract.SelectedTab = TabVBK
                    tbD_END_RAZR.Focus()
                    Exit Function
                End If
            End If

        End If

        ' Reached either when all permit fields are empty or when every check passed.
        CheckRazreshen = True
    End Function

    ''' <summary>
    ''' Validates the transfer edit boxes in a fixed order through nested Else branches: both REGNB
    ''' parts, then the closing date, then the closing reason. Only the first problem is reported
    ''' and focused. NPP and D_OFORM_PEREVOD are not checked, and unlike CheckRazreshen it does not
    ''' switch tabs.
    ''' </summary>
    Private Function Check_PS_PEREVOD() As Boolean

        Check_PS_PEREVOD = False
        If tbREGNB1_PS_PEREVOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Регистрационный номер банка ПС.", 48, Me.Text)
            tbREGNB1_PS_PEREVOD.Focus()
        Else
            ' Each REGNB part must be exactly four characters after trimming, matching the
            ' 4-character pieces Load_PS_PEREVOD cuts from REGNB. For example, 123 or 12345 is
            ' rejected.
            If tbREGNB1_PS_PEREVOD.Text.Trim.Length <> 4 Then
                Beep()
                MsgBox("Неверный Регистрационный номер банка ПС.", 48, Me.Text)
                tbREGNB1_PS_PEREVOD.Focus()
            Else
                If tbREGNB2_PS_PEREVOD.Text.Trim.Length = 0 Then
                    Beep()
                    MsgBox("Отсутствует Регистрационный номер банка ПС.", 48, Me.Text)
                    tbREGNB2_PS_PEREVOD.Focus()
                Else
                    If tbREGNB2_PS_PEREVOD.Text.Trim.Length <> 4 Then
                        Beep()
                        MsgBox("Неверный Регистрационный номер банка ПС.", 48, Me.Text)
                        tbREGNB2_PS_PEREVOD.Focus()
                    Else
                        ' The closing date only needs to be non-empty; its format is not checked
                        ' here.
                        If tbD_CLOSE_PS_PEREVOD.Text.Trim.Length = 0 Then
                            Beep()
                            MsgBox("Отсутствует Дата закрытия ПС.", 48, Me.Text)
                            tbD_CLOSE_PS_PEREVOD.Focus()
                        Else
                            If tbO_CLOSE_PS_PEREVOD.Text.Trim.Length = 0 Then
                                Beep()
                                MsgBox("Отсутствует Основание закрытия ПС.", 48, Me.Text)
                                tbO_CLOSE_PS_PEREVOD.Focus()
                            Else
                                ' This is the only place True is set; every other path leaves the
                                ' False assigned at the top.
                                Check_PS_PEREVOD = True
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Function 'Check_PS_PEREVOD


End Class 'Public Class FrmPS_Contract_138I
End Namespace
