' Lists records from the stored procedure U_KTAM_SELECT in a read-only, sortable grid and keeps
' the main window's status bar and toolbar buttons in step with it. Load stores the grid in a
' shared field and fills it. The shared FillGridKTAM then reads that field, so Load must run
' before anything calls it. Activation, deactivation and row changes switch the toolbar buttons
' and rewrite the "current / total" text from the shared row count KTAMCount.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.SqlClient

Public Class FrmKTAM

    ''' <summary>
    ''' The grid is held in a shared field so the shared FillGridKTAM can reach it without a form
    ''' instance. It stays Nothing until the first Load.
    ''' </summary>
    Public Shared FGrid As System.Windows.Forms.DataGrid

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Form Events "

    '  закрытие формы
    Private Sub FrmKTAM_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing is cancelled and the form is only hidden, so this instance and the grid in FGrid
        ' stay alive for the next time it is shown.
        FrmMain.FStatusBarPanel.Text = ""
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub FrmKTAM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FGrid = GridKTAM
        FillGridKTAM()
    End Sub

    '  заполнение грид-бокса
    Public Shared Sub FillGridKTAM()
        Try
            Dim ktamSet As New DataSet
            Dim ktamDB As New SqlDataAdapter("EXECUTE U_KTAM_SELECT ", gConString)
            ktamDB.Fill(ktamSet, "KTAM")
            FrmKTAM.FGrid.TableStyles.Clear()
            FrmKTAM.FGrid.DataSource = ktamSet
            FrmKTAM.FGrid.DataMember = "KTAM"
            KTAMCount = ktamSet.Tables(0).Rows.Count
            If (strLastMDIForm.ToString.Trim.ToUpper = "FrmKTAM".ToUpper) Then
                ' The status text reads "row / total", counting from 1. The third of ten rows
                ' gives "3 / 10", and an empty result gives "0 / 0". It is only written when this
                ' form was the last one activated.
                FrmMain.FStatusBarPanel.Text = IIf(KTAMCount = 0, "0", FrmKTAM.FGrid.CurrentCell.RowNumber + 1) & " / " & KTAMCount.ToString
            End If

            Dim ktamTableStyle As New DataGridTableStyle
            Dim i As Integer
            Dim tmpTextCol As Object
            Dim strColumnName As String

            ktamTableStyle.AllowSorting = True
            ktamTableStyle.ReadOnly = True
            ktamTableStyle.ColumnHeadersVisible = True
            ' The mapping name must equal the table name "KTAM" given to Fill, or the grid ignores
            ' this style.
            ktamTableStyle.MappingName = "KTAM"
            ktamTableStyle.RowHeadersVisible = True
            ktamTableStyle.HeaderFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
            ktamTableStyle.AlternatingBackColor = Color.LightGray
            ktamTableStyle.BackColor = Color.WhiteSmoke
            ktamTableStyle.PreferredRowHeight = 19

            ' KTAMCount is the row count set above, so a fresh fill with no rows leaves nothing to
            ' edit or delete.
            If (KTAMCount = 0) Then
                FrmMain.FToolBarEdit.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            Else
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
            End If

            For i = 0 To ktamSet.Tables(0).Columns.Count - 1
                tmpTextCol = New DataGridTextBoxColumn
                tmpTextCol.ReadOnly = True
                tmpTextCol.NullText = ""
                tmpTextCol.Alignment = HorizontalAlignment.Left
                strColumnName = Trim(ktamSet.Tables(0).Columns.Item(i).ColumnName)
                ' Column styles are made only for KOD and NAMET. With this style applied, any
                ' other column the procedure returns is not shown.
                If (strColumnName = "KOD") Then
                    tmpTextCol.HeaderText = "Код"
                    tmpTextCol.MappingName = "KOD"
                    tmpTextCol.width = 70
                    tmpTextCol.Alignment = HorizontalAlignment.Center
                    ktamTableStyle.GridColumnStyles.Add(tmpTextCol)
                ElseIf (strColumnName = "NAMET") Then
                    tmpTextCol.HeaderText = "Наименование таможенного органа"
                    tmpTextCol.MappingName = "NAMET"
                    tmpTextCol.width = 400
                    ktamTableStyle.GridColumnStyles.Add(tmpTextCol)
                End If
            Next
            FrmKTAM.FGrid.TableStyles.Clear()
            FrmKTAM.FGrid.TableStyles.Add(ktamTableStyle)

        Catch ex As Exception
            ' Any failure in fetching, binding or styling ends up here as a message box, and the
            ' grid keeps whatever it showed before.
            MsgError("Ошибка при выполнении хранимой процедуры U_KTAM_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, "Таможенные органы России и их подразделения")
        Finally
            ' The shared connection is closed whether the fill succeeded or failed.
            gConString.Close()
        End Try
    End Sub

    Private Sub FrmKTAM_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        FrmMain.FStatusBarPanel.Text = IIf(KTAMCount = 0, "0", FrmKTAM.FGrid.CurrentCell.RowNumber + 1) & " / " & KTAMCount.ToString
        ' The tag recorded here is what FillGridKTAM and CurrentCellChanged compare with "FrmKTAM"
        ' before they touch the status bar.
        strLastMDIForm = Me.Tag

        FrmMain.FToolBarAdd.Enabled = True
        FrmMain.FToolBarLoadKurs.Enabled = False
        If (KTAMCount = 0) Then
            FrmMain.FToolBarEdit.Enabled = False
            FrmMain.FToolBarDelete.Enabled = False
            FrmMain.FToolBarFind.Enabled = False
        Else
            FrmMain.FToolBarEdit.Enabled = True
            FrmMain.FToolBarDelete.Enabled = True
            FrmMain.FToolBarFind.Enabled = True
        End If
        ' The AUDIT role loses Add and Delete but keeps Edit and Find, so records can still be
        ' opened.
        If (gUserRole = "AUDIT") Then
            FrmMain.FToolBarAdd.Enabled = False
            FrmMain.FToolBarDelete.Enabled = False
        End If
    End Sub

    Private Sub GridKTAM_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridKTAM.CurrentCellChanged
        ' CurrentRowIndex is negative when the grid has no current row, and then nothing is
        ' selected.
        If FGrid.CurrentRowIndex >= 0 Then
            'Не знаю в чем проблема, но при удалении 1-й строки из грида,
            '  вместе с курсором на строку выше не переходить, так что выделение и курсор не встроенными
            '  методами устанавливаются
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        If (strLastMDIForm.ToString.Trim.ToUpper = "FrmKTAM".ToUpper) Then
            FrmMain.FStatusBarPanel.Text = IIf(KTAMCount = 0, "0", FrmKTAM.FGrid.CurrentCell.RowNumber + 1) & " / " & KTAMCount.ToString
        End If
    End Sub

    Private Sub GridKTAM_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridKTAM.DoubleClick
        ' The shared KtamAdd flag is set to False before FrmKTAMD is opened modally. A form shown
        ' with ShowDialog is not disposed on close, hence the explicit Dispose.
        KtamAdd = False
        Dim FForm As New FrmKTAMD
        FForm.ShowDialog()
        FForm.Dispose()
    End Sub

    Private Sub FrmKTAM_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' All four buttons are switched off on leaving, so the next form's Activated starts from a
        ' disabled toolbar.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
    End Sub

    Private Sub GridKTAM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridKTAM.Paint
        ' The current row is selected again on every repaint, just as in CurrentCellChanged.
        If (FGrid.CurrentRowIndex >= 0) Then
            'Не знаю в чем проблема, но при удалении 1-й строки из грида,
            '  вместе с курсором на строку выше не переходить, так что выделение и курсор не встроенными
            '  методами устанавливаются
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
    End Sub

#End Region


End Class
