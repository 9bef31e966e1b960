' Two form routines fill the contract section and the grid of re-registrations from stored
' procedures. Read_DOGOVOR runs U_DOGOVOR_SELECT_BY_NPP for the saved resident, contract and
' contract number keys. It copies the first returned row into the contract controls, selects the
' matching partner in cmbListInPartner and then calls Load_DOGOVOR_IN_PART(0). Load_PS_MOD runs
' U_PS_MOD_SELECT_FOR_GRID for the saved resident and ID_Saved, rebuilds the column styles of
' tsgridPS_MOD, binds gridPS_MOD, repositions it using pID and copies the current row into the
' detail text boxes. Both routines report errors through Common.MsgError instead of rethrowing,
' and both call gConString.Close() in Finally on every path.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

    ''DS_InPartner - входная таблица для выбора партнеров 

    ''tsgridPS_MOD - грид Переоформлений

    Private Sub Read_DOGOVOR()
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim i As Integer

        Try
            ' The three saved keys are concatenated as text into the EXECUTE statement, so each
            ' must already hold its value before this routine is called.
            da = New SqlClient.SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_BY_NPP " & _
                                               " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                               ", @DOG_ID      = " & DOG_ID_Saved.ToString & _
                                               ", @DOG_NPP     = " & DOG_NPP_Saved.ToString _
                             , gConString)

            ' Fill puts the first result set into Tables(0). Only its first row is read below, so
            ' any further rows are ignored.
            da.Fill(ds)

            ' When no contract matches the keys, the form closes and Exit Sub skips every field
            ' assignment, but the Finally block still runs.
            If ds.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Договор не найден.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            ' The loop assumes row i of DS_InPartner is item i of cmbListInPartner. There is no
            ' early exit, so with duplicate PARTNER_ID values the last match wins. With no match,
            ' SelectedIndex keeps its previous value.
            For i = 0 To DS_InPartner.Tables(0).Rows.Count - 1
                If CType(DS_InPartner.Tables(0).Rows(i)("PARTNER_ID"), Integer) = CType(ds.Tables(0).Rows(0)("PARTNER_ID"), Integer) Then
                    cmbListInPartner.SelectedIndex = i
                End If
            Next

            ' N_KONTR and D_KONTR are read without a DBNull check, so a null in either raises in
            ' the cast. Control then jumps to Catch, and every later control keeps its old
            ' content.
            tbN_KONTR.Text = Trim(CType(ds.Tables(0).Rows(0)("N_KONTR"), String))
            ' The pattern dd.MM.yyyy gives a two-digit day and month and a four-digit year,
            ' separated by dots. The same pattern is used for every date field in this file.
            tbD_KONTR.Text = Format(Convert.ToDateTime(ds.Tables(0).Rows(0)("D_KONTR")), "dd.MM.yyyy")

            tbN_DOPSOGL.Text = ""
            If IsDBNull(ds.Tables(0).Rows(0)("N_DOPSOGL")) Then
                tbN_DOPSOGL.Text = ""
            Else
                tbN_DOPSOGL.Text = Trim(CType(ds.Tables(0).Rows(0)("N_DOPSOGL"), String))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("D_DOPSOGL")) Then
                tbD_DOPSOGL.Text = ""
            Else
                tbD_DOPSOGL.Text = Format(Convert.ToDateTime(ds.Tables(0).Rows(0)("D_DOPSOGL")), "dd.MM.yyyy")
            End If

            ' FindStringExact returns -1 when no item equals the trimmed KVALK text, and assigning
            ' -1 clears the selection instead of failing.
            cmbKVALK.SelectedIndex = cmbKVALK.FindStringExact(Trim(CType(ds.Tables(0).Rows(0)("KVALK"), String)))
            If IsDBNull(ds.Tables(0).Rows(0)("SUMK")) Then
                tbSUMK.Text = ""
            Else
                ' SUMK is shown as the plain string conversion of the stored value, trimmed, with
                ' no fixed number format.
                tbSUMK.Text = Trim(CType(ds.Tables(0).Rows(0)("SUMK"), String))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("D_END")) Then
                tbD_END.Text = ""
            Else
                tbD_END.Text = Format(CType(ds.Tables(0).Rows(0)("D_END"), Date), "dd.MM.yyyy")
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("R3_G7")) Then
                tbR3_G7.Text = ""
            Else
                tbR3_G7.Text = Trim(CType(ds.Tables(0).Rows(0)("R3_G7"), String))
            End If

            ' These three check boxes test only for null. Any non-null value, including zero,
            ' leaves the box ticked.
            If IsDBNull(ds.Tables(0).Rows(0)("F1_R3_G8")) Then
                tbF1_R3_G8.Checked = False
            Else
                tbF1_R3_G8.Checked = True
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("F1_R3_G9")) Then
                chkF1_R3_G9.Checked = False
            Else
                chkF1_R3_G9.Checked = True
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("F1_R3_G10")) Then
                chkF1_R3_G10.Checked = False
            Else
                chkF1_R3_G10.Checked = True
            End If

            ' A null VID_USLUG clears the combo text. A non-null value with no exact match gives
            ' index -1.
            If IsDBNull(ds.Tables(0).Rows(0)("VID_USLUG")) Then
                cmbVID_USLUG.Text = ""
            Else
                cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(ds.Tables(0).Rows(0)("VID_USLUG").ToString.Trim)
            End If

            ' These buttons are enabled only after the contract row was read without an exception.
            ' On failure they keep their earlier state.
            btnAddDOG_NPP.Enabled = True
            btnEditDogovor.Enabled = True

            ' This call sits inside the Try, so any exception it lets escape is reported under the
            ' U_DOGOVOR_SELECT_BY_NPP message.
            Call Load_DOGOVOR_IN_PART(0)

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_BY_NPP: " & vbNewLine & ex.Message.ToString, Me.Text)
        Finally
            ' Close also runs after the not-found path, where Me.Close() has already been called.
            gConString.Close()
        End Try
    End Sub 'Read_DOGOVOR

    ''' <summary>
    ''' pID is passed to PositionInGrid together with the MOD_ID column name, so it chooses which
    ''' reloaded row becomes current.
    ''' </summary>
    Private Sub Load_PS_MOD(ByVal pID As Integer)
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim i As Integer
        Dim NameCol As String
        Dim objnew

        ' The detail boxes are cleared first, so they stay empty when the grid has no rows or the
        ' query fails.
        tbN_PS_MOD.Text = ""
        tbD_PS_MOD.Text = ""
        tbN_DOC_PEREOF.Text = ""
        tbD_SIGN_PEREOF.Text = ""
        tbD_PRED_PEREOF.Text = ""
        tbPRIM_PS_MOD.Text = ""

        Try
            da = New SqlClient.SqlDataAdapter("EXECUTE U_PS_MOD_SELECT_FOR_GRID " & _
                                                " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                ", @PS_ID       = " & ID_Saved.ToString _
                              , gConString)
            ' The table is named U_PS_MOD so that DataMember and the style's MappingName can bind
            ' to it by that name.
            da.Fill(ds, "U_PS_MOD")

            ' Old table styles are removed before rebinding. The rebuilt style is attached only at
            ' the end of the loop, after the new data source is set.
            gridPS_MOD.TableStyles.Clear()
            gridPS_MOD.DataSource = ds
            gridPS_MOD.DataMember = "U_PS_MOD"

            ' The counter must equal the number of column styles added, because GetColNumberByName
            ' and PositionInGrid receive it along with the style.
            tsgridPS_MODColumnsCount = 0
            tsgridPS_MOD.GridColumnStyles.Clear()
            tsgridPS_MOD.AllowSorting = True
            tsgridPS_MOD.ReadOnly = True

            tsgridPS_MOD.ColumnHeadersVisible = True
            tsgridPS_MOD.MappingName = "U_PS_MOD"
            tsgridPS_MOD.RowHeadersVisible = True
            tsgridPS_MOD.AlternatingBackColor = Color.LightGray
            tsgridPS_MOD.BackColor = Color.WhiteSmoke

            tsgridPS_MOD.PreferredRowHeight = 19

            ' Edit and delete need a selected row, so they are enabled only when the procedure
            ' returned rows.
            If ds.Tables(0).Rows.Count <= 0 Then
                btnEditPS_MOD.Enabled = False
                btnDelPS_MOD.Enabled = False
            Else
                btnEditPS_MOD.Enabled = True
                btnDelPS_MOD.Enabled = True
            End If

            ' The AUDIT check must come after the row-count check, because it overrides those
            ' settings and also blocks adding.
            If gUserRole = "AUDIT" Then
                btnAddPS_MOD.Enabled = False
                btnEditPS_MOD.Enabled = False
                btnDelPS_MOD.Enabled = False
            End If

            ' Only the column names listed below get a style. Any other column returned by the
            ' procedure is not shown in the grid.
            For i = 0 To ds.Tables(0).Columns.Count - 1
                objnew = New DataGridTextBoxColumn
                objnew.ReadOnly = True
                objnew.NullText = ""
                objnew.Alignment = HorizontalAlignment.Left
                NameCol = Trim(ds.Tables(0).Columns(i).ColumnName)

                If NameCol = "MOD_ID" Then
                    objnew.HeaderText = "MOD_ID"
                    objnew.MappingName = "MOD_ID"
                    ' Width 0 hides MOD_ID while keeping it in the style set, so lookups by that
                    ' column name still work.
                    objnew.width = 0
                    tsgridPS_MOD.GridColumnStyles.Add(objnew)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1
                ElseIf NameCol = "N_PS_MOD" Then
                    objnew.HeaderText = "Номер переоформления ПС"
                    objnew.MappingName = "N_PS_MOD"
                    objnew.width = 100
                    objnew.Alignment = HorizontalAlignment.Center

                    tsgridPS_MOD.GridColumnStyles.Add(objnew)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1
                ElseIf NameCol = "D_PS_MOD" Then
                    objnew.HeaderText = "Дата переоформления"
                    objnew.MappingName = "D_PS_MOD"
                    objnew.width = 150
                    objnew.Alignment = HorizontalAlignment.Center
                    objnew.format = "dd.MM.yyyy"

                    tsgridPS_MOD.GridColumnStyles.Add(objnew)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1
                ElseIf NameCol = "N_DOC_PEREOF" Then
                    objnew.HeaderText = "Номер документа-основания для переоформления"
                    objnew.MappingName = "N_DOC_PEREOF"
                    objnew.width = 100
                    objnew.Alignment = HorizontalAlignment.Left

                    tsgridPS_MOD.GridColumnStyles.Add(objnew)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1
                ElseIf NameCol = "D_SIGN_PEREOF" Then
                    objnew.HeaderText = "Дата документа-основания для переоформления"
                    objnew.MappingName = "D_SIGN_PEREOF"
                    objnew.width = 150
                    objnew.Alignment = HorizontalAlignment.Center
                    objnew.format = "dd.MM.yyyy"

                    tsgridPS_MOD.GridColumnStyles.Add(objnew)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1
                ElseIf NameCol = "D_PRED_PEREOF" Then
                    objnew.HeaderText = "Дата представления документов для переоформления ПС"
                    objnew.MappingName = "D_PRED_PEREOF"
                    objnew.width = 150
                    objnew.Alignment = HorizontalAlignment.Center
                    objnew.format = "dd.MM.yyyy"

                    tsgridPS_MOD.GridColumnStyles.Add(objnew)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1
                ElseIf NameCol = "PRIM" Then
                    objnew.HeaderText = "Примечание"
                    objnew.MappingName = "PRIM"
                    objnew.width = 150
                    objnew.Alignment = HorizontalAlignment.Left

                    tsgridPS_MOD.GridColumnStyles.Add(objnew)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1
                ElseIf NameCol = "D_LOAD" Then
                    objnew.HeaderText = "Дата приёма/загрузки из Xml-файла"
                    objnew.MappingName = "D_LOAD"
                    objnew.width = 120
                    objnew.Alignment = HorizontalAlignment.Center
                    ' Unlike the other date columns, D_LOAD also shows hours and minutes.
                    objnew.format = "dd.MM.yyyy HH:mm"

                    tsgridPS_MOD.GridColumnStyles.Add(objnew)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1
                ElseIf NameCol = "SRC_LOAD" Then
                    objnew.HeaderText = "Источник Xml-файла"
                    objnew.MappingName = "SRC_LOAD"
                    objnew.width = 120
                    objnew.Alignment = HorizontalAlignment.Center

                    tsgridPS_MOD.GridColumnStyles.Add(objnew)
                    tsgridPS_MODColumnsCount = tsgridPS_MODColumnsCount + 1

                End If
            Next i

            ' Attaching the finished style after all columns are added makes the grid use exactly
            ' the rebuilt column set.
            gridPS_MOD.TableStyles.Clear()
            gridPS_MOD.TableStyles.Add(tsgridPS_MOD)

            ' And does not short-circuit, so both conditions are evaluated. The row-count test
            ' keeps the reads below off an empty table.
            If gridPS_MOD.CurrentRowIndex >= 0 And ds.Tables(0).Rows.Count > 0 Then

                gridPS_MOD.Select(gridPS_MOD.CurrentRowIndex)
                ' PositionInGrid runs before CurrentRowIndex is read below, so the detail boxes
                ' show whichever row is current after it returns.
                VELVATIX.REFRESH.PositionInGrid("FrmPS_Contract_138I(PS_MOD)", 0, gridPS_MOD, ds.Tables(0).Rows.Count, tsgridPS_MOD, tsgridPS_MODColumnsCount, "MOD_ID", pID)

                ' Each column index is looked up by name rather than by position, so reordering
                ' the style definitions does not change which value is copied.
                If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_PS_MOD"))) Then
                    tbN_PS_MOD.Text = ""
                Else
                    tbN_PS_MOD.Text = gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_PS_MOD"))
                End If
                If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PS_MOD"))) Then
                    tbD_PS_MOD.Text = ""
                Else
                    ' The cell value is formatted with the same dd.MM.yyyy pattern used in the
                    ' grid column style.
                    tbD_PS_MOD.Text = Format(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PS_MOD")), "dd.MM.yyyy")
                End If
                If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_DOC_PEREOF"))) Then
                    tbN_DOC_PEREOF.Text = ""
                Else
                    tbN_DOC_PEREOF.Text = gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_DOC_PEREOF"))
                End If
                If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_SIGN_PEREOF"))) Then
                    tbD_SIGN_PEREOF.Text = ""
                Else
                    tbD_SIGN_PEREOF.Text = Format(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_SIGN_PEREOF")), "dd.MM.yyyy")
                End If
                If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PRED_PEREOF"))) Then
                    tbD_PRED_PEREOF.Text = ""
                Else
                    tbD_PRED_PEREOF.Text = Format(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PRED_PEREOF")), "dd.MM.yyyy")
                End If
                If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "PRIM"))) Then
                    tbPRIM_PS_MOD.Text = ""
                Else
                    tbPRIM_PS_MOD.Text = gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "PRIM"))
                End If
            End If


        Catch ex As Exception
            ' Any failure in binding, styling or positioning is reported here, and the detail
            ' boxes keep the blanks set at the start.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_PS_MOD_SELECT_FOR_GRID: " & vbNewLine & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub 'Load_PS_MOD

End Class
End Namespace
