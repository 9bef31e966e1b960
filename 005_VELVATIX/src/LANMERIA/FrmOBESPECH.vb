' Shows the rows returned by U_OBESPECH_SELECT in a DataGrid and keeps the main form's menu and
' toolbar in step with it. Form events drive a state code in the shared intStateFrm: Load sets 0
' and minimizing sets 1. Closing only hides the form and records 3 or 4, which Activated turns
' back into 0 or 1 before reloading. The shared Load_Grid rebinds the grid with the shared table
' style FTS and updates the row counter, but only in states 0 and 1. A column-header click saves
' the current keys so that the next Paint can put the cursor back on the same record.
Imports Microsoft.Win32
Imports TSConsts

Namespace VELVATIX
Public Class FrmOBESPECH

#Region "Объявления переменных"

    ''' <summary>
    ''' Shared so the Shared Load_Grid can reach it; before Load it is Nothing, but the state is
    ''' then -1, which makes Load_Grid skip its body.
    ''' </summary>
    Public Shared FGrid As DataGrid
    Public Shared FStatusBarPanel1 As StatusBarPanel = New StatusBarPanel

    ''' <summary>
    ''' Built by SetTSForGrids on the first load and reused on later reloads; FTSColumnsCount
    ''' travels with it into the tuning and positioning helpers.
    ''' </summary>
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer

    ''' <summary>
    ''' -1 never loaded, 0 shown, 1 minimized, 3 hidden while shown, 4 hidden while in any other
    ''' state; a hidden form is not reloaded until Activated maps it back.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1
    Public Shared intFGridRowCount As Integer = 0

    'Конструкция для спозиционирования курсора на нужной записи при paint грида
    Private FlagForPaint As Boolean = False
    ''' <summary>
    ''' Column clicked in the header, restored as the current cell by the next Paint while
    ''' FlagForPaint is set.
    ''' </summary>
    Private CurrentColumn As Integer

#End Region

#Region "Обработка событий формы"

    '--- CLOSING 
    '------------------------------------------------------------
    Private Sub FrmOBESPECH_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' The close is cancelled and the form only hidden, so the instance and the shared grid
        ' survive; for example, state 0 becomes 3 and state 1 becomes 4.
        If intStateFrm = 0 Then
            intStateFrm = 3
        Else
            intStateFrm = 4
        End If

        e.Cancel = True
        Me.Hide()

        DefEnabledToolBarGeneral()

    End Sub

    '--- LOAD 
    '------------------------------------------------------------
    Private Sub FrmOBESPECH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The state must be 0 before Load_Grid, or its guard would skip the query.
        intStateFrm = 0

        'При первой загрузки формы полей настраиваем
        FGrid = GridOBESPECH
        FStatusBarPanel1 = StatusBarPanel1

        Load_Grid(0, 0)

    End Sub

    '--- ACTIVATED 
    '------------------------------------------------------------
    Private Sub FrmOBESPECH_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        'Тэг последней активной MDI форме
        [GLOBAL].strLastMDIForm = CStr(Me.Tag)

        'Настройки для меню и тулбара
        ' -------------------------------
        If intStateFrm = 3 Then

            ' A form hidden while shown (3) reopens in state 0 and reloads; one in state 4 reloads
            ' in state 1. Any other activation only refreshes the toolbar, with no query.
            intStateFrm = 0
            Load_Grid(0, 0)

        ElseIf intStateFrm = 4 Then

            intStateFrm = 1
            Load_Grid(0, 0)

        Else
            DefEnabledToolBarGeneral()

        End If

    End Sub

    '--- выбор строки в гриде
    '------------------------------------------------------------
    Private Sub GridOBESPECH_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridOBESPECH.CurrentCellChanged

        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

        ' CurrentRowIndex is zero-based, so the third of 10 rows reads "3 / 10".
        FStatusBarPanel1.Text = CStr(IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString))
    End Sub

    '--- DoubleClick 
    '------------------------------------------------------------
    Private Sub GridOBESPECH_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridOBESPECH.DoubleClick

        ' Editing is offered only when rows exist, through the same FrmMain.ButtonEditClick used
        ' by the context menu.
        If intFGridRowCount > 0 Then
            FrmMain.ButtonEditClick()
        End If

    End Sub

    '--- обработка изменение размеров формы 
    '------------------------------------------------------------
    Private Sub FrmOBESPECH_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        StatusBarPanel1.Width = Me.Width

        If Me.WindowState = FormWindowState.Minimized Then
            intStateFrm = 1
            'Меню и тулбар
            DefEnabledToolBarGeneral()
        End If

        'Второе условие добавлено 6.03.2006 т.к. не вызывается событие Activated при смене состояния
        If (Me.WindowState = FormWindowState.Normal And intStateFrm = 1) Or (Me.WindowState = FormWindowState.Maximized And intStateFrm = 1) Then
            ' Only state 1 is moved back to 0, so the hidden states 3 and 4 are left for
            ' Activated.
            intStateFrm = 0
            DefEnabledToolBarGeneral()
        End If

    End Sub

    '--- выбор пункта меню "Добавить"
    '------------------------------------------------------------
    Private Sub MnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAdd.Click
        FrmMain.ButtonAddClick()
    End Sub

    '--- выбор пункта меню "Изменить"
    '------------------------------------------------------------
    Private Sub MnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuEdit.Click
        FrmMain.ButtonEditClick()
    End Sub

    '--- выбор пункта меню "Удалить"
    '------------------------------------------------------------
    Private Sub MnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDel.Click
        FrmMain.ButtonDeleteClick()
    End Sub

    '--- выбор пункта меню "Поиск"
    '------------------------------------------------------------
    Private Sub MnuFindL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFindL.Click
        FrmMain.ButtonFindClick()
    End Sub

    '--- обработка открытия попап-меню
    '------------------------------------------------------------
    Private Sub CnttMnuObespech_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CnttMnuObespech.Popup

        ' The menu items copy the toolbar's enabled states each time the menu opens, so the menu
        ' never offers an action the toolbar currently blocks.
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled

    End Sub

    '--- GridPaint 
    '------------------------------------------------------------
    Private Sub GridOBESPECH_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridOBESPECH.Paint

        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

        ' Runs once per header click: the keys saved in MouseUp go to PositionInGrid3 with the
        ' current RESIDENT_ID, the clicked column becomes current again, and the flag is cleared
        ' so later repaints leave the cursor alone.
        If Me.FlagForPaint = True Then
            PositionInGrid3("FrmOBESPECH", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "OB_ID", FrmOBESPECHD.ID_Saved, "PS_ID", FrmOBESPECHD.PS_ID_Saved, "RESIDENT_ID", GetCurRESIDENT_ID)
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, Me.CurrentColumn)
            Me.FlagForPaint = False
        End If

    End Sub

#End Region

#Region "Настройка Grid"

    '--- пользовательская ширина
    '------------------------------------------------------------
    Private Sub MnuTunGrid_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click

        If Not Me.MnuTunGrid_User.Checked Then

            Me.MnuTunGrid_User.Checked = True
            Me.MnuTunGrid_Default.Checked = False

            gGridFrmOBESPECH_Flag_User = True
            SetTSForGrids("FrmOBESPECH", "U_OBESPECH", FTS, FTSColumnsCount, gGridFrmOBESPECH, gGridFrmOBESPECH_Flag_User)

        End If

    End Sub

    '--- по умолчанию
    '------------------------------------------------------------
    Private Sub MnuTunGrid_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click

        ' User widths are saved before the style is rebuilt with default widths.
        If gGridFrmOBESPECH_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmOBESPECH)
        End If

        Me.MnuTunGrid_Default.Checked = True
        Me.MnuTunGrid_User.Checked = False

        gGridFrmOBESPECH_Flag_User = False
        SetTSForGrids("FrmOBESPECH", "U_OBESPECH", FTS, FTSColumnsCount, gGridFrmOBESPECH, gGridFrmOBESPECH_Flag_User)

    End Sub

    '--- Настройка модифицированного Grid
    '------------------------------------------------------------
    Private Sub MnuTunGrid_Mod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click

        If gGridFrmOBESPECH_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmOBESPECH)
        End If

        Dim FrmTunGrid As New FrmTSGridsTuning
        FrmTunGrid.ShowDialog()
        FrmTunGrid.Dispose()

        ' The check marks are re-read from the flag after the dialog closes, so they show its
        ' value at that point.
        Me.MnuTunGrid_User.Checked = gGridFrmOBESPECH_Flag_User
        Me.MnuTunGrid_Default.Checked = Not gGridFrmOBESPECH_Flag_User

    End Sub

#End Region

#Region "Процедуры формы"

    '--- Загрузка Grid 
    ' ----------------------------------------------- 
    Public Shared Sub Load_Grid(ByVal pID As Integer, ByVal pID2 As Integer)

        ' Queries by the current resident and the payment document chosen in the combo box; pID
        ' and pID2 are handed to PositionInGrid3 as the OB_ID and PS_ID keys after the load.
        Dim sSQL As String
        Dim sqlAdapterU_OBESPECH As SqlClient.SqlDataAdapter
        Dim sqldsU_OBESPECH As New DataSet

        If intStateFrm = 0 Or intStateFrm = 1 Then
            Try
                sSQL = "EXECUTE U_OBESPECH_SELECT  @RESIDENT_ID = " & GetCurRESIDENT_ID().ToString & ", " & _
                                              "@PS_ID       = " & GetCurPS_ID_From_Cmb().ToString

                sqlAdapterU_OBESPECH = New SqlClient.SqlDataAdapter(sSQL, gConString)
                sqlAdapterU_OBESPECH.Fill(sqldsU_OBESPECH, "U_OBESPECH")

                ' The style is taken out before rebinding so that it is not applied during the bind.
                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                FGrid.DataSource = sqldsU_OBESPECH
                FGrid.DataMember = "U_OBESPECH"

                ' The style is created only while FTS is still Nothing, so later loads reuse the
                ' same object.
                If FTS Is Nothing Then
                    SetTSForGrids("FrmOBESPECH", "U_OBESPECH", FTS, FTSColumnsCount, gGridFrmOBESPECH, gGridFrmOBESPECH_Flag_User)
                End If
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)

                ' The count comes from the fresh DataSet; the status text then uses the grid's
                ' CurrentRowIndex after rebinding.
                intFGridRowCount = sqldsU_OBESPECH.Tables(0).Rows.Count
                FStatusBarPanel1.Text = CStr(IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString))

            Catch ex As Exception
                ' Exit Sub still runs Finally, but positioning and the toolbar refresh below are
                ' skipped.
                MsgError("Ошибка чтения информации из таблицы U_OBESPECH." & vbCrLf & ex.Message.ToString, "Обеспечение исполнения обязательств")
                Exit Sub
            Finally
                gConString.Close()
            End Try

            PositionInGrid3("FrmOBESPECH", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "OB_ID", pID, "PS_ID", pID2, "RESIDENT_ID", GetCurRESIDENT_ID)

            'Доступность меню и тулбара
            DefEnabledToolBarGeneral()
        End If

    End Sub

    Private Sub GridOBESPECH_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridOBESPECH.MouseUp

        ' 30.01.2009 для спозиционирования строки вызываем функцию PositionInGrid3

        Dim HTI As DataGrid.HitTestInfo = FGrid.HitTest(e.X, e.Y)
        ' Only header clicks arm the repositioning; the current record's PS_ID and ID are stored
        ' on FrmOBESPECHD for Paint to read.
        If HTI.Type = DataGrid.HitTestType.ColumnHeader Then

            Me.FlagForPaint = True

            FrmOBESPECHD.PS_ID_Saved = GetCurOBESPECH_PS_ID()
            FrmOBESPECHD.ID_Saved = GetCurOBESPECH_ID()

            Me.CurrentColumn = HTI.Column

        End If
    End Sub

#End Region

End Class
End Namespace
