' Lists the rows returned by the stored procedure U_CONFIRM_DOC_NAMES_SELECT in a read-only,
' styled grid. The shared FillGridConfirm_Doc works only through the shared FGrid, so Load must
' set FGrid before any fill. A status panel on FrmMain shows "current row / total" from the shared
' CONFIRM_DOCCount. That text is written on fill, activation and cell change, but the fill and
' cell-change updates run only while strLastMDIForm names this form. Activation leaves only Find
' enabled on the main toolbar. Closing is cancelled and the form hidden, so the same instance and
' its data are shown again.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Public Class FrmConfirm_Doc

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Nothing until the first Load; a fill run before that fails on this reference and ends in the
    ''' Catch with an error message.
    ''' </summary>
    Public Shared FGrid As DataGrid

    Private Sub FrmConfirm_Doc_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Скрываем, чтобы было быстрое отображение
        FrmMain.FStatusBarPanel.Text = ""
        ' Cancelling the close keeps the instance alive, and Load does not run again when it is
        ' shown, so the grid keeps its data until the next fill.
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub FrmConfirm_Doc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Has to come before the fill, which reaches the grid only through FGrid.
        FGrid = GridConfirm_Doc
        FillGridConfirm_Doc()
    End Sub
    Public Shared Sub FillGridConfirm_Doc()
        Dim dsCONFIRM_DOC As New DataSet
        Dim daCONFIRM_DOC As SqlDataAdapter
        Try
            '!!!   Обязательно закрываем соединение   !!!
            '(т.к. в будущем при выполнении след. запросов с помощью этого соединения транзакция будет простаиваться и удерживать локи)
            daCONFIRM_DOC = New SqlDataAdapter("EXECUTE U_CONFIRM_DOC_NAMES_SELECT ", gConString)
            ' The table name given here must match the DataMember and the style's MappingName
            ' below, or the style is not applied.
            daCONFIRM_DOC.Fill(dsCONFIRM_DOC, "CONFIRM_DOC_NAMES")

            'Наполняем таблицу
            FGrid.TableStyles.Clear()
            FGrid.DataSource = dsCONFIRM_DOC
            FGrid.DataMember = "CONFIRM_DOC_NAMES"

            'Общее  количество строк в гриде
            CONFIRM_DOCCount = dsCONFIRM_DOC.Tables(0).Rows.Count

            ' Compared trimmed and upper-cased, so a refill while another form is active leaves
            ' that form's status text alone.
            If strLastMDIForm.ToString.Trim.ToUpper = "FrmConfirm_Doc".ToUpper Then
                ' CurrentCell.RowNumber is zero-based, hence the +1: with 12 rows and the first
                ' row current, this shows "1 / 12"; with no rows, "0 / 0".
                FrmMain.FStatusBarPanel.Text = IIf(CONFIRM_DOCCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & CONFIRM_DOCCount.ToString
            End If

            'Задаем стиль таблицы
            '============================================================================================================
            Dim I As Integer
            ' Declared as Object, so Width and Format are bound late under Option Strict Off.
            Dim dgCol As Object
            Dim ts As New DataGridTableStyle
            ts.AllowSorting = True
            ts.ReadOnly = True
            ts.ColumnHeadersVisible = True
            ts.MappingName = "CONFIRM_DOC_NAMES"
            ts.RowHeadersVisible = True

            ts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))

            ts.AlternatingBackColor = System.Drawing.Color.LightGray
            ts.BackColor = System.Drawing.Color.WhiteSmoke

            ts.PreferredRowHeight = 19

            For I = 0 To dsCONFIRM_DOC.Tables(0).Columns.Count - 1
                dgCol = New DataGridTextBoxColumn
                dgCol.ReadOnly = True
                dgCol.NullText = ""
                dgCol.Alignment = HorizontalAlignment.Left

                ' Only KOD, D_BEGIN, D_END and NAMED get a column style; any other column is left
                ' out of the style, so the grid does not show it.
                Select Case Trim(dsCONFIRM_DOC.Tables(0).Columns.Item(I).ColumnName)

                    Case "KOD"
                        dgCol.HeaderText = "Код" + vbCrLf + "документа"
                        dgCol.MappingName = "KOD"
                        dgCol.width = 70
                        dgCol.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgCol)

                    Case "D_BEGIN"
                        dgCol.HeaderText = "Дата" + vbCrLf + "начала действия" + vbCrLf + "кода документа"
                        dgCol.MappingName = "D_BEGIN"
                        dgCol.width = 100
                        dgCol.format = "dd.MM.yyyy"
                        dgCol.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgCol)

                    Case "D_END"
                        dgCol.HeaderText = "Дата" + vbCrLf + "окончания действия" + vbCrLf + "кода документа"
                        dgCol.MappingName = "D_END"
                        dgCol.width = 100
                        dgCol.format = "dd.MM.yyyy"
                        dgCol.Alignment = HorizontalAlignment.Center
                        ts.GridColumnStyles.Add(dgCol)

                    Case "NAMED"
                        dgCol.HeaderText = "Наименование документа"
                        dgCol.MappingName = "NAMED"
                        dgCol.width = 1300
                        ts.GridColumnStyles.Add(dgCol)
                End Select
            Next

            ' Clearing first leaves exactly one style mapped to the table, since the grid does not
            ' accept two styles with the same MappingName.
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(ts)
            '============================================================================================================

        Catch ex As Exception
            ' Any failure in the query or the styling lands here, and the grid may be left bound
            ' without this style.
            MsgError("Ошибка чтения информации из таблицы CONFIRM_DOC_NAMES." + vbCrLf + ex.Message.ToString, "Справочник видов подтверждающих документов")
        Finally
            'Обязательно закрываем соединение.   
            gConString.Close()
        End Try
    End Sub

    Private Sub FrmConfirm_Doc_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The cell-change and fill status updates compare this Tag with "FrmConfirm_Doc", so they
        ' run only if the Tag holds that text.
        strLastMDIForm = Me.Tag
        FrmMain.FStatusBarPanel.Text = IIf(CONFIRM_DOCCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & CONFIRM_DOCCount.ToString

        ' The list is read-only, so Add, Edit, Delete and LoadKurs stay off and only Find is
        ' offered.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarFind.Enabled = True
    End Sub

    Private Sub GridConfirm_Doc_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridConfirm_Doc.CurrentCellChanged
        ' CurrentRowIndex is -1 when there are no rows, so the guard skips the whole-row selection
        ' then.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmConfirm_Doc".ToUpper Then
            FrmMain.FStatusBarPanel.Text = IIf(CONFIRM_DOCCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & CONFIRM_DOCCount.ToString
        End If
    End Sub

    Private Sub FrmConfirm_Doc_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
    End Sub

    Private Sub GridConfirm_Doc_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridConfirm_Doc.Paint
        ' Re-selects the current row on every repaint, so the whole-row highlight stays in place.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
    End Sub
End Class
