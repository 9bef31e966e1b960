' Loads the settings form and keeps a read-only grid of residents in step with the edit controls
' beneath it. The load handler copies global settings into text boxes, points the shared grid
' field FGrid at grdBANKS and calls Load_Grid. Load_Grid fills a DataSet from the stored procedure
' U_RESIDENTS_SELECT, binds it and builds the table style FTS only on the first call. It then
' reselects the resident held in gRESIDENT_ID. Whenever a row becomes current, MoveInfToTextbox
' copies that row into the controls, finding each column by name through FTS and FTSColumnsCount,
' so FTS must exist before any row is read.
Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Enter in the server name field moves focus to the database name field; any other key is left
    ''' to the control.
    ''' </summary>
    Private Sub tbSQLServerName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSQLServerName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tbDataBaseName.Focus()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Call ExitAppl()
    End Sub

#End Region

    ''' <summary>
    ''' The order matters: FGrid has to be assigned before Load_Grid, which reads and binds only
    ''' through FGrid.
    ''' </summary>
    Private Sub FrmTuner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.Text + "  версии 3.4.0"
        Me.cmbTYPE.Items.Clear()
        Me.cmbTYPE.Items.Add("1 - юридическое лицо или его филиал")
        Me.cmbTYPE.Items.Add("2 - физическое лицо - индивидуальный предприниматель")
        Me.cmbTYPE.Items.Add("3 - физическое лицо, занимающееся частной практикой")
        ' Index -1 leaves no type chosen until a grid row supplies one through MoveInfToTextbox.
        Me.cmbTYPE.SelectedIndex = -1
        Me.tbSQLServerName.Text = gSQLServerName
        Me.tbDataBaseName.Text = gDataBaseName
        Me.tbUserTmp_ID.Text = gSQLUserTmp_ID
        Me.tbUserTmp_PW.Text = gSQLUserTmp_PW
        Me.tbPathProtokol.Text = gPathProtokol
        Me.tbPathStream.Text = gPathStream
        Me.tbPathToBanks.Text = gPathToBanks
        Me.tbPathTemp.Text = gPathTemp
        Me.tbPathQuery.Text = gPathQuery

        FGrid = grdBANKS
        ' Load_Grid may already have filled the key fields from the reselected row, so the
        ' check-type branch below runs after it.
        Load_Grid(Me)
        ' The buttons of the tab shown first, as on a change of tab.
        tabTuner_SelectedIndexChanged(tabTuner, EventArgs.Empty)
        ' UCase makes "d" and "D" alike; for that check type the key labels and fields are hidden
        ' and each field gets five placeholder characters, overwriting what the reselected row put
        ' there. Any later row change refills them from KEY_PRG.
        If UCase(gChkType) = "D" Then
            Me.LblKey1.Visible = False
            Me.LblKey2.Visible = False
            Me.LblKey3.Visible = False
            Me.LblKey4.Visible = False
            Me.tbKey1.Visible = False
            Me.tbKey2.Visible = False
            Me.tbKey3.Visible = False
            Me.tbKey4.Visible = False
            Me.tbKey1.Text = "XXXXX"
            Me.tbKey2.Text = "XXXXX"
            Me.tbKey3.Text = "XXXXX"
            Me.tbKey4.Text = "XXXXX"
        End If

    End Sub

    ''' <summary>
    ''' sender is used only to test whether the form is minimized. ResidentsCount is zeroed before
    ''' that test, so a minimized form exits with a count of 0, an unreloaded grid and unchanged
    ''' buttons.
    ''' </summary>
    Sub Load_Grid(ByVal sender As System.Windows.Forms.Form)
        Dim ADAPTER As SqlClient.SqlDataAdapter
        Dim ds As DataSet

        ds = New DataSet
        Call ClsTextBox()
        tuner.ResidentsCount = 0

        If sender.WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If

        Try
            ' gConString is passed as the adapter's connection and closed in the Finally block
            ' whether the fill succeeds or fails.
            ADAPTER = New SqlClient.SqlDataAdapter("EXECUTE U_RESIDENTS_SELECT", gConString)
            ADAPTER.Fill(ds, "U_RESIDENTS")

            'Связываем грид с DataSet
            ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
            FGrid.TableStyles.Remove(FTS)
            ' The style is taken out before binding and added again after it. The stored style is
            ' mapped to "U_RESIDENTS" by name.
            FGrid.DataSource = ds
            ' DataMember must match both the table name given to Fill and the MappingName of FTS,
            ' or the style is not applied to the bound table.
            FGrid.DataMember = "U_RESIDENTS"
            Dim i As Integer

            ' This count is the loop bound in SearchInGRID and decides whether the edit and delete
            ' buttons are enabled.
            tuner.ResidentsCount = ds.Tables(0).Rows.Count

            'создаем стиль грида, только если он раньше не создавался
            If FTS Is Nothing Then
                'если создаем здесь, может быть быстрее, но у меня начались царапанья на гриде...
                FTSColumnsCount = 0
                ' The style is built only on the first call and kept in FTS; later calls reuse it
                ' unchanged. Style columns follow the DataSet's column order, filtered to the
                ' names listed below. A column with any other name gets no style, is not shown and
                ' is not counted in FTSColumnsCount.
                Dim ts As DataGridTableStyle
                Dim tcs As DataGridTextBoxColumn
                ts = New DataGridTableStyle()
                ts.AllowSorting = True
                ts.ReadOnly = True
                ts.ColumnHeadersVisible = False
                ts.MappingName = "U_RESIDENTS"
                ts.RowHeadersVisible = True
                ts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                ts.AlternatingBackColor = System.Drawing.Color.LightGray
                ts.BackColor = System.Drawing.Color.WhiteSmoke
                ts.PreferredRowHeight = 19

                ' Names are trimmed before matching, so trailing spaces in a returned column name
                ' still match a case.
                For i = 0 To ds.Tables(0).Columns.Count - 1
                    tcs = New DataGridTextBoxColumn()
                    tcs.ReadOnly = True
                    tcs.NullText = ""
                    tcs.Alignment = HorizontalAlignment.Left
                    Select Case Trim(ds.Tables(0).Columns(i).ColumnName)
                        Case "RESIDENT_ID"
                            tcs.HeaderText = "RESIDENT_ID"
                            tcs.MappingName = "RESIDENT_ID"
                            ' Width 0 hides the id from view but keeps it in the style, so
                            ' GetColNumberByName can still find it for SearchInGRID and the
                            ' row-change handler.
                            tcs.Width = 0
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "NAMER"
                            tcs.HeaderText = "Наименование Участника ВЭД"
                            tcs.MappingName = "NAMER"
                            tcs.Width = 220
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "SUB"
                            tcs.HeaderText = "Субъект РФ"
                            tcs.MappingName = "SUB"
                            tcs.Width = 100
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "REGION"
                            tcs.HeaderText = "Район"
                            tcs.MappingName = "REGION"
                            tcs.Width = 100
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "CITY"
                            tcs.HeaderText = "Город"
                            tcs.MappingName = "CITY"
                            tcs.Width = 100
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "PUNKT"
                            tcs.HeaderText = "Населённый пункт"
                            tcs.MappingName = "PUNKT"
                            tcs.Width = 100
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "STREET"
                            tcs.HeaderText = "Улица (проспект, переулок и т.д.)"
                            tcs.MappingName = "STREET"
                            tcs.Width = 100
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "HOUSE"
                            tcs.HeaderText = "Номер дома (владение)"
                            tcs.MappingName = "HOUSE"
                            tcs.Width = 70
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "KORPUS"
                            tcs.HeaderText = "Корпус (строение)"
                            tcs.MappingName = "KORPUS"
                            tcs.Width = 70
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "OFFICE"
                            tcs.HeaderText = "Офис (квартира)"
                            tcs.MappingName = "OFFICE"
                            tcs.Width = 70
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "OGRN"
                            tcs.HeaderText = "Основной государственный регистрационный номер"
                            tcs.MappingName = "OGRN"
                            tcs.Width = 150
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "DGR"
                            tcs.HeaderText = "Дата внесения записи в государственный реестр"
                            tcs.MappingName = "DGR"
                            tcs.Width = 130
                            tcs.Alignment = HorizontalAlignment.Center
                            ' The grid shows DGR as two-digit day, two-digit month and four-digit
                            ' year separated by dots, the same format MoveInfToTextbox uses for
                            ' TxtDGR.
                            tcs.Format = "dd.MM.yyyy"
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "INN"
                            tcs.HeaderText = "Идентификационный номер налогоплательщика (ИНН)"
                            tcs.MappingName = "INN"
                            tcs.Width = 130
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "KPP"
                            tcs.HeaderText = "Код причины постановки на учет (КПП)"
                            tcs.MappingName = "KPP"
                            tcs.Width = 100
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "PRIM"
                            tcs.HeaderText = "Особые отметки"
                            tcs.MappingName = "PRIM"
                            tcs.Width = 100
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "NAMER_S"
                            tcs.HeaderText = "Сокращённое наименование Участника ВЭД"
                            tcs.MappingName = "NAMER_S"
                            tcs.Width = 180
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "TYPE"
                            tcs.HeaderText = "Тип Участника ВЭД"
                            tcs.MappingName = "TYPE"
                            tcs.Width = 100
                            tcs.Alignment = HorizontalAlignment.Center
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                        Case "KEY_PRG"
                            tcs.HeaderText = "Ключ программного средства"
                            tcs.MappingName = "KEY_PRG"
                            tcs.Width = 180
                            ts.GridColumnStyles.Add(tcs)
                            FTSColumnsCount = FTSColumnsCount + 1
                    End Select
                Next
                ' FTSColumnsCount now equals the number of styles added. GetColNumberByName is
                ' always called with this pair.
                FTS = ts
            End If

            'Добавляем стиль грида
            FGrid.TableStyles.Clear()
            ' Clearing first leaves exactly one style on the grid, the shared FTS.
            FGrid.TableStyles.Add(FTS)


        Catch exec As Exception
            ' On failure the button update and reselection below are skipped. ResidentsCount stays
            ' 0 if the fill failed, or holds the row count if a later step failed.
            Call MsgError("Ошибка при выполнении хранимой процедуры U_RESIDENTS_SELECT: " & vbCrLf & exec.Message.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try

        ' Editing and deleting are enabled only when at least one resident row was loaded.
        If tuner.ResidentsCount = 0 Then
            Me.btnDelBank.Enabled = False
            Me.btnEditBank.Enabled = False
        Else
            Me.btnDelBank.Enabled = True
            Me.btnEditBank.Enabled = True
        End If

        If tuner.ResidentsCount > 0 Then
            ' Reselects the resident remembered in gRESIDENT_ID. SearchInGRID resets that value
            ' and then sets it from whichever row it selects.
            Call SearchInGRID(gRESIDENT_ID)
        End If

    End Sub

    ''' <summary>
    ''' Builds the TYPE value as SQL literal text: an empty combo gives unquoted NULL. Otherwise the
    ''' first character is wrapped in quotes, e.g. "2 - физическое лицо…" gives '2'.
    ''' </summary>
    Private Sub MakeSomeParameters()
        If cmbTYPE.Text.Trim.Length = 0 Then
            [TYPE] = "NULL"
        Else
            [TYPE] = "'" & Me.cmbTYPE.Text.Trim.Substring(0, 1) & "'"
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever the current cell moves, including clicks within the same row. A negative index
    ''' means no current row, and then nothing is copied.
    ''' </summary>
    Private Sub grdBANKS_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdBANKS.CurrentCellChanged
        'после ухода с текущей строки

        If FGrid.CurrentRowIndex >= 0 Then
            Call MoveInfToTextbox()

            ' The whole row is highlighted, and gRESIDENT_ID follows the hidden RESIDENT_ID of the
            ' current row. The value is trimmed as text before CInt, so a non-numeric id would
            ' throw here.
            FGrid.Select(FGrid.CurrentRowIndex)
            If gRESIDENT_ID <> CInt(Trim(FGrid(Me.FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "RESIDENT_ID")))) Then
                gRESIDENT_ID = CInt(Trim(FGrid(Me.FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "RESIDENT_ID"))))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each control is filled from the current row. The value is read through the grid indexer
    ''' (row, column), with the column found by name in FTS. DBNull becomes an empty string, so
    ''' empty database fields clear the control rather than keep the previous row's text.
    ''' </summary>
    Private Sub MoveInfToTextbox()
        tbNameR.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "NAMER"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "NAMER")))
        tbNAMER_S.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "NAMER_S"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "NAMER_S")))
        TxtSub.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "SUB"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "SUB")))
        TxtRegion.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "Region"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "REGION")))
        TxtCity.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "CITY"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "CITY")))
        TxtPunkt.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PUNKT"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PUNKT")))
        TxtStreet.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "STREET"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "STREET")))
        TxtHouse.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "HOUSE"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "HOUSE")))
        TxtKorpus.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KORPUS"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KORPUS")))
        TxtOffice.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "OFFICE"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "OFFICE")))

        'Основной государственный регистрационный номер - OGRN
        TxtOGRN.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "OGRN"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "OGRN")))
        'Дата внесения записи в государственный реестр - DGR - datetime
        If IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "DGR"))) Then
            TxtDGR.Text = ""
        Else
            ' The DGR value is converted with CDate and formatted as day, month and year with
            ' dots, matching the grid column's format.
            TxtDGR.Text = Format(CDate(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "DGR"))), "dd.MM.yyyy")
        End If
        'Идентификационный номер налогоплательщика - INN
        TxtINN.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "INN"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "INN")))
        'код причины постановки на учет в налоговом органе - KPP
        TxtKPP.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KPP"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KPP")))
        'особые отметки в отношении Плательщика - PRIM
        TxtPRIM.Text = IIf(IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PRIM"))), "", FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PRIM")))
        'type
        If IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "TYPE"))) Then
            cmbTYPE.SelectedIndex = -1
        Else
            ' FindString returns the first item that begins with the stored value. For example,
            ' TYPE "2" selects the item starting "2 -", index 1. A value matching no item gives -1
            ' and clears the selection.
            cmbTYPE.SelectedIndex = Me.cmbTYPE.FindString(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "TYPE")))
        End If
        'KEY_PRG

        If IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KEY_PRG"))) Then
            Me.tbKey1.Text = ""
            Me.tbKey2.Text = ""
            Me.tbKey3.Text = ""
            Me.tbKey4.Text = ""
        Else
            ' KEY_PRG is trimmed and cut into four five-character parts starting at positions 1,
            ' 6, 11 and 16. A shorter key leaves the later fields empty, because Mid past the end
            ' returns an empty string.
            Me.tbKey1.Text = Mid(Trim(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KEY_PRG"))), 1, 5)
            Me.tbKey2.Text = Mid(Trim(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KEY_PRG"))), 6, 5)
            Me.tbKey3.Text = Mid(Trim(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KEY_PRG"))), 11, 5)
            Me.tbKey4.Text = Mid(Trim(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KEY_PRG"))), 16, 5)
        End If

        ' After the controls are refilled, Flag_Changes is cleared, the text boxes are set back
        ' through SetBlackColorForTextboxes and LbFirebrick is hidden.
        Flag_Changes = False
        Call SetBlackColorForTextboxes()
        Me.LbFirebrick.Visible = False
    End Sub

    ''' <summary>
    ''' Scans every loaded row, unselecting each one, and makes the row whose RESIDENT_ID equals
    ''' intID current. If several rows match, the last one wins. If none matches, row 0 stays
    ''' current. For example, with ids 4, 7 and 9, a search for 9 selects row 2, while a search for
    ''' 5 selects row 0 and sets gRESIDENT_ID to 4.
    ''' </summary>
    Private Sub SearchInGRID(ByVal intID As Integer)
        Dim I As Integer

        ' gRESIDENT_ID stays 0 when no rows are loaded, because the block below is skipped.
        gRESIDENT_ID = 0
        If tuner.ResidentsCount > 0 Then
            ' Row 0 is the default, kept when no id matches.
            FGrid.CurrentRowIndex = 0
            For I = 0 To tuner.ResidentsCount - 1
                FGrid.UnSelect(I)
                If CInt(FGrid(I, GetColNumberByName(FTS, FTSColumnsCount, "RESIDENT_ID"))) = intID Then
                    FGrid.CurrentRowIndex = I
                End If
            Next
            FGrid.Select(FGrid.CurrentRowIndex)
            ' gRESIDENT_ID takes the id of the row actually selected, which differs from intID
            ' when nothing matched. The controls are then refilled from that row.
            gRESIDENT_ID = System.Convert.ToInt32(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "RESIDENT_ID")))
            Call MoveInfToTextbox()
        End If

    End Sub

End Class
