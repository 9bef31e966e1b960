' Keeps a form that shows database connection settings, working paths and a grid of U_RESIDENTS
' records, and copies the selected record into the detail textboxes. On load the form fills its
' fields from global settings, points FGrid at grdBANKS and calls Load_Grid, which runs
' U_RESIDENTS_SELECT, binds the result and builds the column style once into FTS. Changing the
' current grid row calls MoveInfToTextbox and stores the row's RESIDENT_ID in gRESIDENT_ID; after
' a reload, SearchInGRID uses that value to select the same record again. ClsTextBox and
' MoveInfToTextbox both end by resetting Flag_Changes and the textbox colours, so freshly shown
' data never counts as an edit.
Imports System.Data.SqlClient
Imports System.Drawing
Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form
#Region " Код формы "
    'Переход на следующий элемент формы при нажатии клавиши ENTER
    Private Sub tbSQLServerName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSQLServerName.KeyDown
        ' Enter moves focus from the server name to the database name, so the user can type both
        ' without the mouse.
        If e.KeyCode = Keys.Enter Then tbDataBaseName.Focus()
    End Sub
    ''' <summary>
    ''' Closing is left entirely to ExitAppl.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ExitAppl()
    End Sub
    ''' <summary>
    ''' Copies the global settings into the editable fields, then loads the grid; the key fields are
    ''' handled last so the check-type rule overrides whatever the first row put there.
    ''' </summary>
    Private Sub FrmTuner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text & "  версии 2.3.0"
        tbSQLServerName.Text = gSQLServerName
        tbDataBaseName.Text = gDataBaseName
        tbUserTmp_ID.Text = gSQLUserTmp_ID
        tbUserTmp_PW.Text = gSQLUserTmp_PW
        tbPathProtokol.Text = gPathProtokol
        tbPathStream.Text = gPathStream
        tbPathToBanks.Text = gPathToBanks
        tbPathTemp.Text = gPathTemp
        tbPathQuery.Text = gPathQuery
        ' FGrid must be set before Load_Grid, because every grid method in this form works only
        ' through FGrid.
        FGrid = grdBANKS
        Load_Grid(Me)
        ' UCase lets a lower-case "d" also count; the key fields are hidden and filled with a
        ' fixed five-character placeholder in place of the loaded key.
        If UCase(gChkType) = "D" Then
            LblKey1.Visible = False
            LblKey2.Visible = False
            LblKey3.Visible = False
            LblKey4.Visible = False
            tbKey1.Visible = False
            tbKey2.Visible = False
            tbKey3.Visible = False
            tbKey4.Visible = False
            tbKey1.Text = "XXXXX"
            tbKey2.Text = "XXXXX"
            tbKey3.Text = "XXXXX"
            tbKey4.Text = "XXXXX"

        End If

    End Sub
    ''' <summary>
    ''' Rebinds the grid to a fresh U_RESIDENTS result, sets ResidentsCount, enables or disables the
    ''' edit buttons, and reselects the record held in gRESIDENT_ID.
    ''' </summary>
    Public Sub Load_Grid(ByVal sender As Form)
        Dim adapt As SqlDataAdapter
        Dim ds As New DataSet
        ' The textboxes are cleared and the count reset before the minimized check, so a minimized
        ' form ends up empty with ResidentsCount at 0 and no query run.
        ClsTextBox()
        ResidentsCount = 0
        If sender.WindowState <> FormWindowState.Minimized Then
            Try
                'выбрать ВСЕ записи-участников ВЭД
                adapt = New SqlDataAdapter("EXECUTE U_RESIDENTS_SELECT", gConString)
                ' The table is filled under the name "U_RESIDENTS", which must match DataMember
                ' and the style's MappingName, or the grid would not apply the style.
                adapt.Fill(ds, "U_RESIDENTS")
                ' Styles are removed before rebinding, so the old style is not applied to the new
                ' data source while it is being bound.
                FGrid.TableStyles.Clear()
                FGrid.DataSource = ds
                FGrid.DataMember = "U_RESIDENTS"
                'получить кол_во записей-участников ВЭД
                ResidentsCount = ds.Tables(0).Rows.Count
                'формируем стиль таблицы (столбцы в GRID)
                Dim col As Integer
                Dim dgTableStyle As DataGridTableStyle
                Dim cs As DataGridTextBoxColumn
                ' The table style is built only on the first successful load and cached in FTS;
                ' later reloads reuse it, so the first result's columns decide which columns are
                ' shown and what FTSColumnsCount is.
                If FTS Is Nothing Then
                    FTSColumnsCount = 0
                    dgTableStyle = New DataGridTableStyle
                    ' The grid is read-only and sortable, with column headers hidden, and row
                    ' headers kept visible.
                    dgTableStyle.AllowSorting = True : dgTableStyle.ReadOnly = True : dgTableStyle.ColumnHeadersVisible = False
                    dgTableStyle.MappingName = "U_RESIDENTS"
                    dgTableStyle.RowHeadersVisible = True
                    dgTableStyle.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                    dgTableStyle.AlternatingBackColor = System.Drawing.Color.LightGray : dgTableStyle.BackColor = System.Drawing.Color.WhiteSmoke : dgTableStyle.PreferredRowHeight = 19

                    ' FTSColumnsCount counts only the columns that get a style, so a column
                    ' returned by the procedure but not named below adds nothing and is not shown.
                    For col = 0 To ds.Tables(0).Columns.Count - 1
                        cs = New DataGridTextBoxColumn
                        cs.ReadOnly = True : cs.NullText = "" : cs.Alignment = HorizontalAlignment.Left
                        ' Column names are trimmed before matching; an unmatched name falls
                        ' through the Select Case with no style added.
                        Select Case Trim(ds.Tables(0).Columns(col).ColumnName)
                            Case "RESIDENT_ID"
                                cs.HeaderText = "RESIDENT_ID" : cs.MappingName = "RESIDENT_ID"
                                ' Width 0 keeps RESIDENT_ID in the style, so its value can still
                                ' be read from FGrid.Item for each row, while the user does not
                                ' see it.
                                cs.Width = 0 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "NAMER"
                                cs.HeaderText = "Наименование Участника ВЭД" : cs.MappingName = "NAMER"
                                cs.Width = 220 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "SUB"
                                cs.HeaderText = "Субъект РФ" : cs.MappingName = "SUB"
                                cs.Width = 100 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "REGION"
                                cs.HeaderText = "Район" : cs.MappingName = "REGION"
                                cs.Width = 100 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "CITY"
                                cs.HeaderText = "Город" : cs.MappingName = "CITY"
                                cs.Width = 100 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "PUNKT"
                                cs.HeaderText = "Населённый пункт" : cs.MappingName = "PUNKT"
                                cs.Width = 100 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "STREET"
                                cs.HeaderText = "Улица (проспект, переулок и т.д.)" : cs.MappingName = "STREET"
                                cs.Width = 100 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "HOUSE"
                                cs.HeaderText = "Номер дома (владение)" : cs.MappingName = "HOUSE"
                                cs.Width = 70 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "KORPUS"
                                cs.HeaderText = "Корпус (строение)" : cs.MappingName = "KORPUS"
                                cs.Width = 70 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "OFFICE"
                                cs.HeaderText = "Офис (квартира)" : cs.MappingName = "OFFICE"
                                cs.Width = 70 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "OGRN"
                                cs.HeaderText = "Основной государственный регистрационный номер" : cs.MappingName = "OGRN"
                                cs.Width = 150 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "DGR"
                                cs.HeaderText = "Дата внесения записи в государственный реестр" : cs.MappingName = "DGR"
                                ' The registration date is centred and shown as dd.MM.yyyy, the
                                ' same format MoveInfToTextbox uses for TxtDGR.
                                cs.Width = 130 : cs.Alignment = HorizontalAlignment.Center : cs.Format = "dd.MM.yyyy" : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "INN"
                                cs.HeaderText = "Идентификационный номер налогоплательщика (ИНН)" : cs.MappingName = "INN"
                                cs.Width = 130 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "KPP"
                                cs.HeaderText = "Код причины постановки на учет (КПП)" : cs.MappingName = "KPP"
                                cs.Width = 100 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "PRIM"
                                cs.HeaderText = "Особые" & vbCrLf & "отметки" : cs.MappingName = "PRIM"
                                cs.Width = 100 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "NAMER_S"
                                cs.HeaderText = "Сокращённое наименование Участника ВЭД" : cs.MappingName = "NAMER_S"
                                cs.Width = 180 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                            Case "KEY_PRG"
                                cs.HeaderText = "Ключ программного средства" : cs.MappingName = "KEY_PRG"
                                cs.Width = 180 : dgTableStyle.GridColumnStyles.Add(cs) : FTSColumnsCount = FTSColumnsCount + 1
                        End Select
                    Next
                    ' Stored only after all columns are added, so FTS is never a half-built style.
                    FTS = dgTableStyle
                End If
                FGrid.TableStyles.Clear()
                ' Re-added on each load so the cached style applies to the newly bound data
                ' source.
                FGrid.TableStyles.Add(FTS)

            Catch ex As Exception
                ' On a read error the message is shown and the rest is skipped, so the button
                ' states and row selection are left as they were; the Finally block still runs
                ' first.
                MsgError("Ошибка чтения информации из таблицы U_RESIDENTS." & vbCrLf & ex.Message.ToString, Me.Text)
                Exit Sub
            Finally
                'отключиться от SQL-сервера
                gConString.Close()
            End Try
            'Блокировать некоторые разделы кода, если в IRBISE нет участников ВЭД
            If ResidentsCount = 0 Then btnDelBank.Enabled = False : btnEditBank.Enabled = False Else btnDelBank.Enabled = True : btnEditBank.Enabled = True
            ' Tries to reselect the record whose id is in gRESIDENT_ID; if it is not found,
            ' SearchInGRID falls back to the first row.
            If ResidentsCount > 0 Then SearchInGRID(gRESIDENT_ID)
        End If

    End Sub
    'переход от одной строки в GRID к другой
    Private Sub grdBANKS_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdBANKS.CurrentCellChanged
        ' CurrentRowIndex is below zero when there is no current row, so nothing is read then.
        If FGrid.CurrentRowIndex >= 0 Then
            MoveInfToTextbox()
            ' The whole current row is highlighted, not just the current cell.
            FGrid.Select(FGrid.CurrentRowIndex)
            ' gRESIDENT_ID is written only when the id differs; it holds the selection across
            ' reloads of the grid.
            If gRESIDENT_ID <> CInt(Trim(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "RESIDENT_ID")))) Then
                gRESIDENT_ID = Trim(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "RESIDENT_ID")))
            End If
        End If
    End Sub
#End Region 

#Region " Процедуры перекачки содержимого записей U_RESIDENTS в соответствующие TextBox-ы "

    ''' <summary>
    ''' Copies each field of the current grid row into its textbox, turning DBNull into an empty
    ''' string; every column position is taken from GetColNumberByName with FTS and FTSColumnsCount.
    ''' </summary>
    Private Sub MoveInfToTextbox()
        tbNameR.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "NAMER"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "NAMER")))
        tbNAMER_S.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "NAMER_S"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "NAMER_S")))

        TxtSub.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "SUB"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "SUB")))
        TxtRegion.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "Region"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "REGION")))
        TxtCity.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "CITY"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "CITY")))
        TxtPunkt.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PUNKT"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PUNKT")))
        TxtStreet.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "STREET"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "STREET")))
        TxtHouse.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "HOUSE"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "HOUSE")))
        TxtKorpus.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KORPUS"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KORPUS")))
        TxtOffice.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "OFFICE"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "OFFICE")))

        TxtOGRN.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "OGRN"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "OGRN")))
        ' A date cannot come through IIf like the text fields because it needs CDate and
        ' formatting, so DBNull is checked separately.
        If IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "DGR"))) = True Then
            TxtDGR.Text = ""
        Else
            TxtDGR.Text = Format(CDate(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "DGR"))), "dd.MM.yyyy")
        End If


        TxtINN.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "INN"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "INN")))
        TxtKPP.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KPP"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KPP")))

        TxtPRIM.Text = IIf(IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PRIM"))), "", FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PRIM")))

        ' An empty key clears all four key boxes at once.
        If IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KEY_PRG"))) = True Then
            tbKey1.Text = "" : tbKey2.Text = "" : tbKey3.Text = "" : tbKey4.Text = ""
        Else
            ' The key is trimmed and split into four five-character parts: a 20-character key
            ' gives characters 1–5, 6–10, 11–15 and 16–20; a 12-character key gives tbKey3
            ' characters 11–12 and leaves tbKey4 empty, because Mid returns "" when the start is
            ' past the end.
            tbKey1.Text = Mid(Trim(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KEY_PRG"))), 1, 5)
            tbKey2.Text = Mid(Trim(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KEY_PRG"))), 6, 5)
            tbKey3.Text = Mid(Trim(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KEY_PRG"))), 11, 5)
            tbKey4.Text = Mid(Trim(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KEY_PRG"))), 16, 5)
        End If

        ' Values just loaded from the grid are not user edits, so the change flag and the change
        ' marking are reset.
        Flag_Changes = False
        SetBlackColorForTextboxes()
        LbFirebrick.Visible = False
    End Sub

#End Region

#Region " Процедуры и функции поиска записи "

    ''' <summary>
    ''' Scans every row for RESIDENT_ID equal to intID, makes that row current and selected, then
    ''' stores its id in gRESIDENT_ID and fills the textboxes.
    ''' </summary>
    Private Sub SearchInGRID(ByVal intID As Integer)
        Dim i As Integer
        ' Reset first, so the id is 0 when there are no rows.
        gRESIDENT_ID = 0
        If ResidentsCount > 0 Then
            ' Row 0 is the fallback: if no row matches, for example intID 0, the first record
            ' becomes current and its id replaces gRESIDENT_ID.
            FGrid.CurrentRowIndex = 0
            For i = 0 To ResidentsCount - 1
                ' Each row is unselected while scanning, so only the chosen row ends up
                ' highlighted; if the id appeared twice, the last match would win.
                FGrid.UnSelect(i)
                If CInt(FGrid.Item(i, GetColNumberByName(FTS, FTSColumnsCount, "RESIDENT_ID"))) = intID Then FGrid.CurrentRowIndex = i
            Next
            FGrid.Select(FGrid.CurrentRowIndex)
            ' The id is read back from the grid instead of taken from intID, because the fallback
            ' row may hold a different id.
            gRESIDENT_ID = Convert.ToInt32(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "RESIDENT_ID")))
            MoveInfToTextbox()
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Empties every detail textbox and the four key boxes, the blank counterpart of
    ''' MoveInfToTextbox.
    ''' </summary>
    Private Sub ClsTextBox()
        tbNameR.Text = ""
        tbNAMER_S.Text = ""
        TxtSub.Text = ""
        TxtRegion.Text = ""
        TxtCity.Text = ""
        TxtPunkt.Text = ""
        TxtStreet.Text = ""
        TxtHouse.Text = ""
        TxtKorpus.Text = ""
        TxtOffice.Text = ""
        TxtOGRN.Text = ""
        TxtDGR.Text = ""
        TxtINN.Text = ""
        TxtKPP.Text = ""
        TxtPRIM.Text = ""

        tbKey1.Text = "" : tbKey2.Text = "" : tbKey3.Text = "" : tbKey4.Text = ""
        ' Cleared fields count as unchanged, as after MoveInfToTextbox.
        Flag_Changes = False
        SetBlackColorForTextboxes()
        LbFirebrick.Visible = False
    End Sub


End Class
