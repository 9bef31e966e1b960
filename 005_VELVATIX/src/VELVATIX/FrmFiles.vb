Option Strict Off
Option Explicit On 

Imports System.Drawing.Font
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.IO


Namespace VELVATIX
''' <summary>
''' Window listing the images attached to the document selected in another MDI form. Closing only
''' hides it. Its shared fields are used by FrmMain and by FrmFilesD keys.
''' </summary>
Public Class FrmFiles
    Inherits System.Windows.Forms.Form
    REM   ************************************
    REM   ***                          Переменные и константы формы
    REM   ************************************
    Public Shared intStateFrm As Integer = -1
    ''' <summary>
    ''' Set after each successful query; CheckExistsFiles and the status text rely on it.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0   REM Количество записей в гриде
    ''' <summary>
    ''' Shared so the shared Load_Grid and CheckExistsFiles can reach the grid; assigned in Load.
    ''' </summary>
    Public Shared FGrid As DataGrid               REM Переменная с текущим адресом грида
    ''' <summary>
    ''' Created on the first successful load and kept for later loads.
    ''' </summary>
    Public Shared FTS As DataGridTableStyle       REM Табличный стиль
    Public Shared FTSColumnsCount As Integer       REM Количество колонок с данными в табличном стиле
    Public Shared FStatusBarPanel1 As StatusBarPanel  REM Панель 1 в статус баре
    Public Shared Priz_Color As Boolean = True  REM Признак отображения цвета
    REM *********************************************************************************************************
    REM Признак того, какая форма открыла форму списка графических образов документов
    REM *********************************************************************************************************
    Public Shared strMDIFormForFiles As String = ""   
    REM *********************************************************************************************************
    REM Заголовок формы списка графических образов документов
    REM *********************************************************************************************************
    Public Shared strHeader As String = ""   
    REM *********************************************************************************************************
    REM Признак того, нужно ли отображать кнопку «добавить» в Панели управления
    REM *********************************************************************************************************
    Public Shared AllowAdding As Boolean = False    
    REM ************************************
    REM ***                          КОНЕЦ Переменные и константы формы
    REM ************************************

    Private FlagForPaint As Boolean = False
    ''' <summary>
    ''' The column clicked in the header, restored after the grid repaints.
    ''' </summary>
    Private CurrentColumn As Integer

    ''' <summary>
    ''' Closing is cancelled and the form only hidden, so the shared grid and status bar references
    ''' stay valid. State 0 becomes 3 and any other state becomes 4, so Activated can restore 0 or 1
    ''' and reload.
    ''' </summary>
    Private Sub FrmFiles_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        REM Изменение Intсостояние_Фrm на "свернуто" (3 - свернуто, 
        REM 4 - свернуто из полноэкранного режима!!!)
        If intStateFrm = 0 Then intStateFrm = 3 Else intStateFrm = 4
        REM Отменить закрытие формы
        e.Cancel = True

        REM Спрятать форму
        Me.Hide()

        REM Доступность кнопок и пунктов меню в зав. от формы
        DefEnabledToolBarGeneral()

        REM *********************************************************************************************************
        REM Очищение признака того, какая форма открыла форму списка графических образов документов
        REM *********************************************************************************************************
        FrmFiles.strMDIFormForFiles = ""
        REM *********************************************************************************************************
    End Sub

    ''' <summary>
    ''' State 0 must be set before Load_Grid, which does nothing in other states. FGrid and
    ''' FStatusBarPanel1 must be assigned first because the shared Load_Grid works only through
    ''' them.
    ''' </summary>
    Private Sub FrmFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        REM Состояние формы
        intStateFrm = 0
        REM Настройка адресов
        FGrid = GridGRAFIC_FILES

        REM Настройка адресов
        FStatusBarPanel1 = StatusBarPanel1

        ' strLastMDIForm still names the form that was active before this one opened.
        Load_Grid(0, [GLOBAL].strLastMDIForm)


    End Sub


    ''' <summary>
    ''' The previously active form decides which document the list belongs to, so it is read before
    ''' strLastMDIForm is overwritten with this form's Tag.
    ''' </summary>
    Private Sub FrmFiles_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        REM Выбираем последнюю активную MDIChildForm
        Dim strLastMDIForm_Temp As String = [GLOBAL].strLastMDIForm
        [GLOBAL].strLastMDIForm = Tag

        REM Если форма не на весь экран или при изменении размеров - выполняем
        If (intStateFrm = 3) Then
            REM Изменение Intсостояние_Frm на 0-на весь экран
            intStateFrm = 0
            REM Заполнение грида
            Load_Grid(0, strLastMDIForm_Temp)
        ElseIf (intStateFrm = 4) Then
            REM Изменение Intсостояние_Frm на 1-в размер
            intStateFrm = 1
            REM Заполнение грида
            Load_Grid(0, strLastMDIForm_Temp)
        Else
            REM Доступность кнопок и пунктов меню в зав. от формы
            DefEnabledToolBarGeneral()
        End If

    End Sub

    ''' <summary>
    ''' The status bar shows the 1-based row number out of the total, for example row index 2 of 5
    ''' gives "3 / 5".
    ''' </summary>
    Private Sub GridGRAFIC_FILES_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridGRAFIC_FILES.CurrentCellChanged
        REM Выделенную строку ставим вверх
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

        REM Номер Записи из общего количества записей
        FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString)

    End Sub

    Private Sub GridGRAFIC_FILES_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridGRAFIC_FILES.DoubleClick

        ' A double-click on an empty list is ignored because there is no record to edit.
        If intFGridRowCount > 0 Then
            REM Вызов Панели управления для редактирования
            FrmMain.ButtonEditClick()
        End If
    End Sub

    ''' <summary>
    ''' The status panel width follows the form width so it fills the status bar.
    ''' </summary>
    Private Sub FrmGRAFIC_FILES_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        REM Выравниваем StatusBarPanel1 на полную высоту статус бара
        StatusBarPanel1.Width = Me.Width

        REM Если форма свернута, то изменяем переменную состояния
        If Me.WindowState = FormWindowState.Minimized Then
            ' Minimizing sets state 1, which Load_Grid still accepts.
            intStateFrm = 1
            REM Доступность кнопок и пунктов меню в зав. от формы
            DefEnabledToolBarGeneral()
        End If

        REM Если форма в обычном или развернутом режиме, то изменяем переменную состояния
        If (Me.WindowState = FormWindowState.Normal And intStateFrm = 1) Or (Me.WindowState = FormWindowState.Maximized And intStateFrm = 1) Then
            ' Restoring or maximizing from state 1 returns to 0; other states are left alone.
            intStateFrm = 0
            REM Доступность кнопок и пунктов меню в зав. от формы
            DefEnabledToolBarGeneral()
        End If

    End Sub

    Private Sub MnuAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuAdd.Click
        FrmMain.ButtonAddClick()
    End Sub
    Private Sub MnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuEdit.Click
        FrmMain.ButtonEditClick()
    End Sub
    Private Sub MnuDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuDel.Click
        FrmMain.ButtonDeleteClick()
    End Sub

    Private Sub MnuFindL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFindL.Click
        FrmMain.ButtonFindClick()
    End Sub
    ''' <summary>
    ''' Each time the context menu opens, its items copy the enabled state of the main toolbar
    ''' buttons, so both stay in step.
    ''' </summary>
    Private Sub CntMnuGraficFiles_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CntMnuGraficFiles.Popup
        REM Дублирование кнопок
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled

        MnuView.Enabled = FrmMain.FToolBarView.Enabled
        MnuViewAs.Enabled = False
        ' Viewing with a chosen program needs at least one row.
        If intFGridRowCount > 0 Then MnuViewAs.Enabled = True

        MnuColor.Enabled = True
        If Priz_Color = False Then
            ' The text names the action a click would perform, the opposite of the current
            ' Priz_Color.
            MnuColorOff.Text = "Включить"
        Else
            MnuColorOff.Text = "Отключить"
        End If

    End Sub

    Private Sub GridGRAFIC_FILES_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridGRAFIC_FILES.Paint
        REM Выделенную строку ставим вверх
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

        ' FlagForPaint is set by a click on a column header in MouseUp. The first repaint after
        ' that restores the record saved in FrmFilesD.ID_Saved and the clicked column, then clears
        ' the flag so later repaints do not move the selection.
        If FlagForPaint Then
            REM Позиционирование в гриде 
            PositionInGrid2("FrmFiles", FrmFiles.intStateFrm, FrmFiles.FGrid, FrmFiles.intFGridRowCount, FrmFiles.FTS, FrmFiles.FTSColumnsCount, _
                    "FILES_ID", FrmFilesD.ID_Saved, _
                    "RESIDENT_ID", GetCurRESIDENT_ID)
            ' The row is kept as positioned and only the column is restored.
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)

            FlagForPaint = False
        End If
    End Sub

    ''' <summary>
    ''' Acts only when switching from default to user; clicking an already checked item changes
    ''' nothing.
    ''' </summary>
    Private Sub MnuTunGrid_User_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        If MnuTunGrid_User.Checked = False Then
            REM Устанавливаем признаки меню
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False

            REM Переопределяем признаки User или По умолчанию в модуле
            gGridFrmFiles_Flag_User = True

            REM Настраиваем колонки грида
            SetTSForGrids("FrmFiles", "U_FILES", FTS, FTSColumnsCount, gGridFrmFiles, gGridFrmFiles_Flag_User)
        End If
    End Sub
    ''' <summary>
    ''' Current user widths are saved before switching to default so they are not lost. The layout
    ''' is rebuilt even when default is already checked.
    ''' </summary>
    Private Sub MnuTunGrid_Default_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        REM Сохраняем пользовательскую настройку колонок
        If gGridFrmFiles_Flag_User Then
            ' Widths are saved only when the user layout is the one in use.
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmFiles)
        End If

        REM Устанавливаем признаки меню
        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False

        REM Переопределяем признаки User или По умолчанию в модуле
        gGridFrmFiles_Flag_User = False

        REM Настраиваем колонки грида
        SetTSForGrids("FrmFiles", "U_FILES", FTS, FTSColumnsCount, gGridFrmFiles, gGridFrmFiles_Flag_User)
    End Sub
    ''' <summary>
    ''' The user widths are saved before the tuning dialog opens, and the menu checks are taken from
    ''' gGridFrmFiles_Flag_User after it closes.
    ''' </summary>
    Private Sub MnuTunGrid_Mod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        REM Сохраняем пользовательскую настройку колонок
        If gGridFrmFiles_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmFiles)
        End If

        REM Вызов формы настройки колонок в гриде
        Dim NewForm As New FrmTSGridsTuning
        NewForm.ShowDialog()
        NewForm.Dispose()

        REM Настраиваем колонки грида
        MnuTunGrid_User.Checked = gGridFrmFiles_Flag_User
        MnuTunGrid_Default.Checked = Not gGridFrmFiles_Flag_User
    End Sub
    ''' <summary>
    ''' Fills the grid with images attached to the document selected in the form named by
    ''' pMDIFormForFiles. After loading it positions on the row whose FILES_ID equals pID. It does
    ''' nothing unless the state is 0 or 1.
    ''' </summary>
    Public Shared Sub Load_Grid(ByVal pID As Integer, ByVal pMDIFormForFiles As String)
        REM *********************************************************************************************************
        REM Процедура заполнения грида данными
        REM PARAMETRS: pID              -  ID записи с FILES
        REM            pMDIFormForFiles - имя формы, для которой произведен поиск графических образов документов 
        REM Date: 30.04.04
        REM *********************************************************************************************************
        Dim ComSQL As SqlDataAdapter          REM Адаптер для запроса
        Dim DSet As New DataSet             REM Набор данных. Туда помещаем данные из запроса
        Dim strSQL As String = ""           REM SQL-оператор

        ' States 3 and 4 mean the form was hidden by closing; Activated reloads it when it is
        ' shown again.
        If (intStateFrm = 0 Or intStateFrm = 1) Then
            REM *****************************************************************************************
            REM Настраиваем заголовок формы
            REM *****************************************************************************************
            REM Если имя формы - переменная - пустая или равна FrmFiles, то ставим - FrmListPS
            If pMDIFormForFiles.Trim.Length = 0 Or pMDIFormForFiles.Trim.ToUpper = "FrmFiles".ToUpper Then
                ' An empty name, or the name of this form itself, falls back to the deal passport
                ' list.
                pMDIFormForFiles = "FrmListPS"
            End If
            REM Заголовок формы
            FGrid.CaptionText = ""
            ' Header and AllowAdding are cleared before the branches, so when no document is
            ' selected the add button stays unavailable and the caption shows the "not selected"
            ' text.
            strHeader = ""
            REM StatusBar
            FStatusBarPanel1.Text = "0 / 0"
            REM Признак того, нужно ли отображать кнопку «добавить» в Панели Управления
            AllowAdding = False
            REM Текст запроса
            ' With no document chosen the query names none and finds no rows, so the grid still gets its empty
            ' list (Mono's DataGrid fails unbound whenever it loses the focus).
            strSQL = "EXECUTE U_GRAFIC_FILES_SELECT"
            ' All keys in FrmFilesD are cleared first, so a key from the previously shown document
            ' cannot reach the new query.
            FrmFilesD.TYPE_DOC = ""
            REM Обнуление значений именных констант
            FrmFilesD.RESIDENT_ID_Saved = 0
            FrmFilesD.PS_ID = 0
            FrmFilesD.OPL_ID = 0
            FrmFilesD.SPR_ID = 0
            FrmFilesD.NPP = 0

            REM *******************************
            REM Переопределение формы, для которой заполняется список
            REM *******************************
            Select Case pMDIFormForFiles.ToString.Trim.ToUpper
                ' Forms that belong to a deal passport show the files of that passport.
                Case "FrmBanks".ToUpper
                    REM Переопределение pMDIFormForFiles
                    pMDIFormForFiles = "FrmListPS"

                Case "FrmIn_Partner".ToUpper
                    REM Переопределение pMDIFormForFiles
                    pMDIFormForFiles = "FrmListPS"

                Case "FrmIn_Part_Banks".ToUpper
                    REM Переопределение pMDIFormForFiles
                    pMDIFormForFiles = "FrmListPS"

                Case "FrmUpolnomR".ToUpper
                    REM Переопределение pMDIFormForFiles
                    pMDIFormForFiles = "FrmListPS"

                Case "FrmScheta".ToUpper
                    REM Переопределение pMDIFormForFiles
                    pMDIFormForFiles = "FrmListPS"

                Case "FrmOBESPECH".ToUpper
                    REM Переопределение pMDIFormForFiles
                    pMDIFormForFiles = "FrmListPS"

                Case "FrmKREDIT".ToUpper
                    REM Переопределение pMDIFormForFiles
                    pMDIFormForFiles = "FrmListPS"

                Case "FrmISPOLNEN".ToUpper
                    REM Переопределение pMDIFormForFiles
                    pMDIFormForFiles = "FrmListPS"

                ' Payment totals show the files of the payment list.
                Case "FrmOplataItogi".ToUpper
                    REM Переопределение pMDIFormForFiles
                    pMDIFormForFiles = "FrmOplata"

                ' The source form is used only while its state is 0 or 1; otherwise the list falls
                ' back to the deal passport.
                Case "FrmOplata".ToUpper
                    REM Переопределение pMDIFormForFiles : если форма не активная, сворачиваем ее к FrmListPS
                    If FrmOplata.intStateFrm <> 0 And FrmOplata.intStateFrm <> 1 Then pMDIFormForFiles = "FrmListPS"

                Case "FrmPD".ToUpper
                    REM Переопределение pMDIFormForFiles : если форма не активная, сворачиваем ее к FrmListPS
                    If FrmPD.intStateFrm <> 0 And FrmPD.intStateFrm <> 1 Then pMDIFormForFiles = "FrmListPS"

                Case "FrmSPR_VAL_OPR".ToUpper
                    REM Переопределение pMDIFormForFiles : если форма не активная, сворачиваем ее к FrmListPS
                    If FrmSPR_VAL_OPR.intStateFrm <> 0 And FrmSPR_VAL_OPR.intStateFrm <> 1 Then pMDIFormForFiles = "FrmListPS"

                Case "FrmSPR_CONFIRM".ToUpper
                    REM Переопределение pMDIFormForFiles : если форма не активная, сворачиваем ее к FrmListPS
                    If FrmSPR_CONFIRM.intStateFrm <> 0 And FrmSPR_CONFIRM.intStateFrm <> 1 Then pMDIFormForFiles = "FrmListPS"

                Case "FrmSPR_RUB".ToUpper
                    REM Переопределение pMDIFormForFiles : если форма не активная, сворачиваем ее к FrmListPS
                    If FrmSPR_RUB.intStateFrm <> 0 And FrmSPR_RUB.intStateFrm <> 1 Then pMDIFormForFiles = "FrmListPS"


                Case "FrmDOGOVOR".ToUpper
                    REM Переопределение pMDIFormForFiles : если форма не активная, сворачиваем ее к FrmListPS
                    If FrmDOGOVOR.intStateFrm <> 0 And FrmDOGOVOR.intStateFrm <> 1 Then pMDIFormForFiles = "FrmListPS"

            End Select
            REM Вырабатывается strSQL для выполнения хранимой процедуры U_GRAFIC_FILES_SELECT
            Dim strValue As String
            strValue = pMDIFormForFiles.ToString.Trim.ToUpper
            ' The passport branch needs text in the main window's passport combo box; an empty box
            ' gives only the "not selected" header.
            If strValue = "FrmListPS".ToUpper Then
                REM Если в поле ПС (FrmMain.FCmbPS) - что-то выбрано, то заполняем грид
                If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                    REM Значение именной константы TYPE_DOC
                    FrmFilesD.TYPE_DOC = "PS"
                    REM Значение TYPE_DOC
                    FrmFilesD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    REM Вытаскиваем поле из кэша по полю PS из переменной FCmbPS
                    FrmFilesD.PS_ID = GetCurPS_ID_From_Cmb()
                    ' Only the key of the chosen document type is nonzero; the others are zeroed
                    ' for this document.
                    FrmFilesD.OPL_ID = 0
                    FrmFilesD.SPR_ID = 0
                    FrmFilesD.NPP = 0
                    FrmFilesD.PD_ID = 0
                    REM strHeader = "Паспорт сделки" : Определяем строку заголовка
                    strHeader = VK.Read_PS_by_ID(FrmFilesD.RESIDENT_ID_Saved, FrmFilesD.PS_ID)
                    REM Разрешаем добавление
                    AllowAdding = True
                    REM Текст запроса
                    strSQL = "EXECUTE U_GRAFIC_FILES_SELECT  " & _
                         "@TYPE_DOC    = 'PS', " & _
                         "@RESIDENT_ID = " & FrmFilesD.RESIDENT_ID_Saved.ToString & ", " & _
                         "@PS_ID      = " & FrmFilesD.PS_ID.ToString

                Else
                    REM strHeader = "Паспорт сделки - не выбран" : Определяем строку заголовка
                    strHeader = "Паспорт сделки - не выбран"
                End If

            ElseIf strValue = "FrmOplata".ToUpper Then
                REM Если в гриде пришедшей формы есть хотя бы одна запись, то заполняем грид
                If FrmOplata.intFGridRowCount > 0 Then
                    REM Значение именной константы TYPE_DOC
                    FrmFilesD.TYPE_DOC = "OPLATA"
                    REM Значение TYPE_DOC
                    FrmFilesD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    REM Вытаскиваем поле из кэша по полю OPL_ID из пришедшей формы Oплата
                    FrmFilesD.PS_ID = 0
                    FrmFilesD.OPL_ID = GetCurOPL_ID()
                    FrmFilesD.SPR_ID = 0
                    FrmFilesD.NPP = 0
                    FrmFilesD.PD_ID = 0
                    REM strHeader = "Платёж" : Определяем строку заголовка
                    strHeader = VK.Read_OPLATA_by_ID(FrmFilesD.RESIDENT_ID_Saved, FrmFilesD.OPL_ID)
                    REM Разрешаем добавление
                    AllowAdding = True
                    REM Текст запроса
                    strSQL = "EXECUTE U_GRAFIC_FILES_SELECT  " & _
                           "@TYPE_DOC    = 'OPLATA', " & _
                           "@RESIDENT_ID = " & FrmFilesD.RESIDENT_ID_Saved.ToString & ", " & _
                           "@OPL_ID      = " & FrmFilesD.OPL_ID.ToString
                Else
                    REM strHeader = "Платёж - не выбран" : Определяем строку заголовка
                    strHeader = "Платёж - не выбран"
                End If

            ElseIf strValue = "FrmPD".ToUpper Then
                REM Если в гриде пришедшей формы есть хотя бы одна запись, то заполняем грид
                If FrmPD.intFGridRowCount > 0 Then
                    REM Значение именной константы TYPE_DOC
                    FrmFilesD.TYPE_DOC = "SPR_CONFIRM"
                    REM Значение TYPE_DOC
                    FrmFilesD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    REM Вытаскиваем поле из кэша по полю PD_ID из пришедшей формы Подтверждающие документы
                    FrmFilesD.PS_ID = 0
                    FrmFilesD.OPL_ID = 0
                    FrmFilesD.SPR_ID = 0
                    FrmFilesD.NPP = 0
                    FrmFilesD.PD_ID = GetCurPD_ID()
                    REM strHeader = "Справка о подтверждающих документах" : Определяем строку заголовка
                    strHeader = VK.Read_PD_by_ID(FrmFilesD.RESIDENT_ID_Saved, FrmFilesD.PD_ID)
                    REM Разрешаем добавление
                    AllowAdding = True
                    REM Текст запроса
                    strSQL = "EXECUTE U_GRAFIC_FILES_SELECT  " & _
                           "@TYPE_DOC    = 'SPR_CONFIRM', " & _
                           "@RESIDENT_ID = " & FrmFilesD.RESIDENT_ID_Saved.ToString & ", " & _
                           "@PD_ID       = " & FrmFilesD.PD_ID.ToString
                Else
                    REM strHeader = "Справка о подтверждающих документах - не выбрана" : Определяем строку заголовка
                    strHeader = "Справка о подтверждающих документах - не выбрана"
                End If

            ElseIf strValue = "FrmSPR_VAL_OPR".ToUpper Then
                REM Если в гриде пришедшей формы есть хотя бы одна запись, то заполняем грид
                If FrmSPR_VAL_OPR.intFGridRowCount > 0 Then
                    REM Значение именной константы TYPE_DOC
                    FrmFilesD.TYPE_DOC = "SPR_VAL_OPR"
                    REM Значение TYPE_DOC
                    FrmFilesD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    REM Вытаскиваем поле из кэша по полю VO_ID из пришедшей формы Справка о валютных операциях
                    FrmFilesD.PS_ID = 0
                    ' VO_ID is the key sent to the procedure; SPR_ID and NPP are stored in
                    ' FrmFilesD as well.
                    FrmFilesD.OPL_ID = 0
                    FrmFilesD.SPR_ID = GetCurSPR_VAL_OPR_ID()
                    FrmFilesD.NPP = GetCurSPR_VAL_OPR_NPP()
                    FrmFilesD.VO_ID = GetCurSPR_VAL_OPR_VO_ID()
                    FrmFilesD.PD_ID = 0
                    REM strHeader = "Справка о валютных операциях" : Определяем строку заголовка
                    strHeader = VK.Read_SPR_VAL_OPR_by_ID(FrmFilesD.RESIDENT_ID_Saved, FrmFilesD.VO_ID)
                    REM Разрешаем добавление
                    AllowAdding = True
                    REM Текст запроса
                    strSQL = "EXECUTE U_GRAFIC_FILES_SELECT  " & _
                           "@TYPE_DOC    = 'SPR_VAL_OPR', " & _
                           "@RESIDENT_ID = " & FrmFilesD.RESIDENT_ID_Saved.ToString & ", " & _
                           "@VO_ID       = " & FrmFilesD.VO_ID.ToString
                Else
                    REM strHeader = "Справка о валютных операциях - не выбрана" : Определяем строку заголовка
                    strHeader = "Справка о валютных оперциях - не выбрана"
                End If

            ElseIf strValue = "FrmSPR_CONFIRM".ToUpper Then
                REM Если в гриде пришедшей формы есть хотя бы одна запись, то заполняем грид
                If FrmSPR_CONFIRM.intFGridRowCount > 0 Then
                    REM Значение именной константы TYPE_DOC
                    FrmFilesD.TYPE_DOC = "SPR_CONFIRM"
                    REM Значение TYPE_DOC
                    FrmFilesD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    REM Вытаскиваем поле из кэша по полю SPR_CONFIRM_ID из пришедшей формы Справка о подтверждающих документах
                    FrmFilesD.PS_ID = 0
                    ' For this document PD_ID is the key sent to the procedure.
                    FrmFilesD.OPL_ID = 0
                    FrmFilesD.SPR_ID = GetCurSPR_CONFIRM_ID()
                    FrmFilesD.NPP = GetCurSPR_CONFIRM_NPP()
                    FrmFilesD.PD_ID = GetCurSPR_CONFIRM_PD_ID()
                    REM strHeader = "Справка о подтверждающих документах" : Определяем строку заголовка
                    strHeader = VK.Read_SPR_CONFIRM_by_ID(FrmFilesD.RESIDENT_ID_Saved, FrmFilesD.PD_ID)
                    REM Разрешаем добавление
                    AllowAdding = True
                    REM Текст запроса
                    strSQL = "EXECUTE U_GRAFIC_FILES_SELECT  " & _
                           "@TYPE_DOC    = 'SPR_CONFIRM', " & _
                           "@RESIDENT_ID = " & FrmFilesD.RESIDENT_ID_Saved.ToString & ", " & _
                           "@PD_ID       = " & FrmFilesD.PD_ID.ToString
                Else
                    REM strHeader = "Справка о подтверждающих документах - не выбрана" : Определяем строку заголовка
                    strHeader = "Справка о подтверждающих документах - не выбрана"
                End If

            ElseIf strValue = "FrmSPR_RUB".ToUpper Then
                REM Если в гриде пришедшей формы есть хотя бы одна запись, то заполняем грид
                If FrmSPR_RUB.intFGridRowCount > 0 Then
                    REM Значение именной константы TYPE_DOC
                    FrmFilesD.TYPE_DOC = "SPR_RUB"
                    REM Значение TYPE_DOC
                    FrmFilesD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    REM Вытаскиваем поле из кэша по полю SPR_ID и NPP из пришедшей формы Справка о поступлении валюты в счет оплаты экспорта товаров
                    FrmFilesD.PS_ID = 0
                    ' This certificate is identified by the SPR_ID and NPP pair, and both are
                    ' passed to the procedure.
                    FrmFilesD.OPL_ID = 0
                    FrmFilesD.SPR_ID = GetCurSPR_RUB_ID()
                    FrmFilesD.NPP = GetCurSPR_RUB_NPP()
                    FrmFilesD.PD_ID = 0
                    REM strHeader = "Справка о поступлении валюты РФ" : Определяем строку заголовка
                    strHeader = VK.Read_SPR_RUB_by_ID(FrmFilesD.RESIDENT_ID_Saved, FrmFilesD.SPR_ID, FrmFilesD.NPP)
                    REM Разрешаем добавление
                    AllowAdding = True
                    REM Текст запроса
                    strSQL = "EXECUTE U_GRAFIC_FILES_SELECT  " & _
                           "@TYPE_DOC    = 'SPR_RUB', " & _
                           "@RESIDENT_ID = " & FrmFilesD.RESIDENT_ID_Saved.ToString & ", " & _
                           "@SPR_ID      = " & FrmFilesD.SPR_ID.ToString & ", " & _
                           "@NPP         = " & FrmFilesD.NPP.ToString
                Else
                    REM strHeader = "Справка о поступлении валюты РФ - не выбрана" : Определяем строку заголовка
                    strHeader = "Справка о поступлении валюты РФ - не выбрана"
                End If

            ElseIf strValue = "FrmDOGOVOR".ToUpper Then
                REM Если в гриде пришедшей формы есть хотя бы одна запись, то заполняем грид
                If FrmDOGOVOR.intFGridRowCount > 0 Then
                    REM Значение именной константы TYPE_DOC
                    FrmFilesD.TYPE_DOC = "DOGOVOR"
                    REM Значение TYPE_DOC
                    FrmFilesD.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
                    REM Вытаскиваем поле из кэша по полю SPR_ID и NPP из пришедшей формы Договор
                    FrmFilesD.PS_ID = 0
                    ' A contract is also identified by the SPR_ID and NPP pair.
                    FrmFilesD.OPL_ID = 0
                    FrmFilesD.SPR_ID = GetCurDOGOVOR_ID()
                    FrmFilesD.NPP = GetCurDOGOVOR_NPP()
                    FrmFilesD.PD_ID = 0
                    REM strHeader = "Договор" : Определяем строку заголовка
                    strHeader = VK.Read_DOGOVOR_by_ID(FrmFilesD.RESIDENT_ID_Saved, FrmFilesD.SPR_ID, FrmFilesD.NPP)
                    REM Разрешаем добавление
                    AllowAdding = True
                    REM Текст запроса
                    strSQL = "EXECUTE U_GRAFIC_FILES_SELECT  " & _
                           "@TYPE_DOC    = 'DOGOVOR', " & _
                           "@RESIDENT_ID = " & FrmFilesD.RESIDENT_ID_Saved.ToString & ", " & _
                           "@SPR_ID      = " & FrmFilesD.SPR_ID.ToString & ", " & _
                           "@NPP         = " & FrmFilesD.NPP.ToString
                Else
                    REM strHeader = "Договор - не выбран" : Определяем строку заголовка
                    strHeader = "Договор - не выбран"
                End If

            ElseIf strValue = "FrmFiles".ToUpper Then
                MsgBox("Ошибка! " & _
                       "Форма FrmFiles не может быть сущностью, для которой заполняется список Графические образы документов.", _
                       MsgBoxStyle.OkOnly)

            Else
                ' An unhandled form name keeps the query of no document, so the list is shown
                ' empty.
                MsgBox("Ошибка! " & _
                       "Нет обработки для списочной формы " & pMDIFormForFiles.ToString.Trim, _
                       MsgBoxStyle.OkOnly + MsgBoxStyle.Information, _
                       "FrmFiles.Load_Grid")
            End If

            REM Заголовок формы
            FGrid.CaptionVisible = True
            ' The caption is set on every load, so it always shows the current header text.
            FGrid.CaptionText = strHeader

            REM *****************************************************************************************

            REM Кто вызвал форму списка графически образов документов
            strMDIFormForFiles = pMDIFormForFiles

            REM Проверяем на пустую строку strSQL
            If strSQL.Trim.Length > 0 Then

                REM Делаем запрос только тех файлов, которые привязаны к выбранному документу

                REM Пробуем выполнить
                Try
                    REM Создаем Адаптер 
                    ComSQL = New SqlDataAdapter(strSQL, gConString)
                    REM Заполняем адаптер, полученные данные добавляются в таблицу "U_FILES"
                    ComSQL.Fill(DSet, "U_FILES")

                    REM Очищаем грид от предыдущих значений
                    ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                    FGrid.TableStyles.Remove(FTS)

                    REM Для грида свойство DataSource устанавливаем на DataSet
                    FGrid.DataSource = DSet
                    REM Для грида свойство DataMember устанавливаем на таблицу
                    FGrid.DataMember = "U_FILES"

                    REM Назначение стиля для колонок грида - (модуль TSGrids)
                    REM Если стиль не задавался до этого момента, то инициализируем его
                    If FTS Is Nothing Then
                        REM ******************************************************************
                        REM Настраиваем таблицу стилей в зависимости от пользователя и задаем имя таблицы
                        REM ******************************************************************
                        SetTSForGrids("FrmFiles", "U_FILES", FTS, FTSColumnsCount, gGridFrmFiles, gGridFrmFiles_Flag_User)
                    End If

                    REM Очищаем таблицу стилей и прибавляем настроенную таблицу стилей к гриду
                    FGrid.TableStyles.Clear()
                    ' FTS is built only on the first load and reused afterwards, so the same
                    ' column layout survives later reloads.
                    FGrid.TableStyles.Add(FTS)

                    REM Устанавливаем количество записей
                    intFGridRowCount = DSet.Tables(0).Rows.Count()

                    REM Проверяем: файл - существует? Если файл не существует - проставляем знак *
                    CheckExistsFiles()

                    REM Устанавливаем кол-во записей в StatusBar
                    FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString & " / " & intFGridRowCount.ToString)
                Catch exc As Exception
                    ' Exit Sub still runs the Finally block, so the connection is closed, but
                    ' positioning and the toolbar update below are skipped.
                    MsgError("Ошибка при выполнении хранимой процедуры U_GRAFIC_FILES_SELECT: " & vbNewLine & exc.Message.ToString, _
                             "Счета Участника ВЭД")
                    Exit Sub
                Finally
                    REM Закрываем соединение
                    gConString.Close()
                End Try     REM Выполняем запрос и обрабатываем ошибки

                REM Позиционирование в гриде 
                PositionInGrid2("FrmFiles", FrmFiles.intStateFrm, FrmFiles.FGrid, FrmFiles.intFGridRowCount, FrmFiles.FTS, FrmFiles.FTSColumnsCount, _
                        "FILES_ID", pID, _
                        "RESIDENT_ID", GetCurRESIDENT_ID)

            End If          REM Проверяем на пустую строку

            REM Доступность кнопок и пунктов меню в зав. от формы
            DefEnabledToolBarGeneral()
        End If

    End Sub
    ''' <summary>
    ''' Marks rows whose PATH does not exist on disk with "*" in FILE_NOT_FOUND. Columns are found
    ''' by name through the table style, so a user column order does not matter. It relies on
    ''' intFGridRowCount already holding the new row count.
    ''' </summary>
    Public Shared Sub CheckExistsFiles()
        REM Проверяем: файл - существует? Если файл не существует - проставляем знак *
        Dim intRow As Integer = 0
        ' Rows run from 0 to intFGridRowCount - 1; with zero rows the loop body never runs.
        While intRow <= intFGridRowCount - 1
            REM проверем путь : если файл НЕ существует
            If Not File.Exists(FGrid.Item(intRow, GetColNumberByName(FTS, FTSColumnsCount, "PATH")).ToString) Then
                REM проставляем знак *
                FGrid.Item(intRow, GetColNumberByName(FTS, FTSColumnsCount, "FILE_NOT_FOUND")) = "*"
                REM обесцвечиваем строку
                FGrid.UnSelect(intRow)
            End If

            intRow = intRow + 1
        End While


    End Sub
    ''' <summary>
    ''' The context menu is attached only when this form is already active; otherwise the first
    ''' click just activates it.
    ''' </summary>
    Private Sub GridGRAFIC_FILES_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridGRAFIC_FILES.MouseDown
        REM Проверяем, если это текущая активная форма, то работаем, иначе - активируем ее
        If UCase(strLastMDIForm.Trim) = UCase(Trim(Me.Tag)) Then
            REM Выбираем контекстное меню для всего Grida
            If e.Button = MouseButtons.Right Then FGrid.ContextMenu = CntMnuGraficFiles
        Else
            Me.Activate()
        End If
    End Sub
    ''' <summary>
    ''' A click on a column header sorts the grid, so the current record and column are saved here
    ''' for the Paint handler to restore.
    ''' </summary>
    Private Sub GridGRAFIC_FILES_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridGRAFIC_FILES.MouseUp
        Dim ht As DataGrid.HitTestInfo

        REM Получение координат мыши
        ht = FGrid.HitTest(e.X, e.Y)

        REM Если курсор находится на заголовке колонки, то запоминаем текущую запись
        If ht.Type = DataGrid.HitTestType.ColumnHeader Then
            REM Триггер прорисовки грида
            FlagForPaint = True

            REM Выбираем текущий элемент
            FrmFilesD.ID_Saved = GetCurFiles_ID()
            ' The column is restored in Paint, so the focus stays on the header that was clicked.
            CurrentColumn = ht.Column
        End If
    End Sub
    ''' <summary>
    ''' Opens the current record's image. pOpenAs = 1 asks for a viewer program; any other value
    ''' uses the registered viewer. PATH is read again from the database by the current FILES_ID, so
    ''' a record deleted since loading gives a message instead of opening a file.
    ''' </summary>
    Public Shared Sub ViewFiles(ByVal pOpenAs As Integer)
        REM *********************************************************************************************************
        REM Подпрограмма вызова  для просмотра
        REM pOpenAs = 0 - открыть с помощью программы просмотра файлов из Реестра
        REM pOpenAs = 1 - открыть с выбором программы для просмотра
        REM *********************************************************************************************************
        Dim ComSQL As SqlDataAdapter          REM Адаптер для запроса
        Dim DSet As New DataSet             REM Набор данных. Туда помещаем данные из запроса
        REM *********************************************************************************************************
        REM Вытаскиваем поле keeper из Files для записи пользователя
        REM *********************************************************************************************************
        Dim keeper As String = ""
        REM *********************************************************************************************************
        Try
            REM Пробуем выполнить запрос по образам файлов
            REM Запрос
            Dim strSQL = "EXECUTE U_GRAFIC_FILES_SELECT_BY_ID  " & _
                            "@RESIDENT_ID      = " & GetCurRESIDENT_ID.ToString & ", " & _
                            "@FILES_ID         = " & GetCurFiles_ID.ToString
            REM Создаем Адаптер 
            ComSQL = New SqlDataAdapter(strSQL, gConString)
            REM Заполняем адаптер
            ComSQL.Fill(DSet)
            REM Проверяем, есть ли записи по образам файлов в базе данных
            If DSet.Tables(0).Rows.Count <= 0 Then
                REM Если в журнале образов файлов строка отсутствует - выдаем сообщение и выходим.
                MsgError("Ссылка на Графический образ документа не найдена. Обновите список Графических образов документов.", _
                         "Сообщение")
                ' No database row means no viewer is started.
                Exit Sub
            End If
            REM Если существует запись, заполняем поле keeper
            If Not IsDBNull(DSet.Tables(0).Rows(0).Item("PATH")) Then keeper = Trim(DSet.Tables(0).Rows(0).Item("PATH"))

        Catch exc As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_GRAFIC_FILES_SELECT_BY_ID: " & vbNewLine & exc.Message.ToString, _
                     "Сообщение об ощибке")
            ' On a query error no viewer is started; the Finally block still closes the
            ' connection.
            Exit Sub
        Finally
            REM Закрываем соединение
            gConString.Close()
        End Try     REM Выполняем запрос и обрабатываем ошибки

        REM Если выбран пункт меню один, то вызываем просмотр напрямую, а если два - то появляется окно "открыть как"
        If pOpenAs = 1 Then
            REM Если пользователь выбрал пункт Открыть как... - убираем пробелы
            VK.OpenFileAs(keeper.Trim, FrmMain.FFrmFiles.Handle)
        Else
            REM Если пользователь выбрал пункт Открыть - выполняется просмотр программой из Реестра
            VK.ShowByViewerFromReestr(keeper.Trim, FrmMain.FFrmFiles.Handle)
        End If


    End Sub
    Private Sub MnuView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuView.Click
        REM Подпрограмма вызова  для просмотра - открыть с помощью программы просмотра файлов из Реестра
        ViewFiles(0)
    End Sub
    Private Sub MnuViewAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuViewAs.Click
        REM Подпрограмма вызова  для просмотра - с выбором программы для просмотра
        ViewFiles(1)
    End Sub
    ''' <summary>
    ''' The legend is modal and changes nothing in the grid.
    ''' </summary>
    Private Sub MnuShowLeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuShowLeg.Click
        Dim NewForm As New FrmLegendaFiles
        NewForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' The flag is toggled and the grid repainted at once, so the color setting applies without
    ''' reloading.
    ''' </summary>
    Private Sub MnuColorOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuColorOff.Click
        REM Отключение включение цветовой поддержки
        Priz_Color = Not Priz_Color
        FGrid.Refresh()
    End Sub


End Class
End Namespace
