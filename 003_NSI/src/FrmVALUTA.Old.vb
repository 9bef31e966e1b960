' Shows a read-only, sortable grid of rows returned by U_VALUTA_SELECT and ties it to the main
' window's toolbar and status bar. Load points the shared FGrid at GridVALUTA and calls the shared
' FillGridVALUTA, which binds the data, sets VALUTACount and enables edit, delete and search only
' when there are rows. Activated repeats that toolbar check and then narrows it for the AUDIT
' role. Deactivate turns the buttons off, and a double-click opens the FrmVALUTAD dialog. Closing
' only hides the form, so the instance is reused.
Imports System.Data.SqlClient

Partial Public Class FrmVALUTA

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Hiding instead of closing keeps the form and its loaded data for the next time it is shown,
    ''' and clears the status text meanwhile.
    ''' </summary>
    Private Sub FrmVALUTA_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub FrmVALUTA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' FillGridVALUTA is Shared and works only through FGrid, so FGrid has to be set to this
        ' grid first.
        FGrid = Me.GridVALUTA
        FillGridVALUTA()

    End Sub

    ''' <summary>
    ''' Each call refills a new DataSet, rebinds the grid, recounts VALUTACount, resets the toolbar
    ''' state and replaces the table style. Failures go to MsgError and are not rethrown.
    ''' </summary>
    Public Shared Sub FillGridVALUTA()
        Dim InxCol As Integer
        Dim objDataAdapter As SqlDataAdapter
        Dim objDataSet As New DataSet

        Try
            objDataAdapter = New SqlDataAdapter("EXECUTE U_VALUTA_SELECT", gConString)
            objDataAdapter.Fill(objDataSet, "VALUTA")

            FGrid.TableStyles.Clear()
            FGrid.DataSource = objDataSet
            FGrid.DataMember = "VALUTA"
            VALUTACount = objDataSet.Tables(0).Rows.Count
            ' The status reads current row over total; for example, row 2 of 30 gives "2 / 30" and
            ' no rows gives "0 / 0". It is updated only when this form was the last one activated.
            If strLastMDIForm.ToString.Trim.ToUpper = "FrmVALUTA".ToUpper Then FrmMain.FStatusBarPanel.Text = IIf(VALUTACount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VALUTACount.ToString

            Dim GridTableStylePlanDtl As New DataGridTableStyle
            Dim GridTextColumnStylePlanDtl

            GridTableStylePlanDtl.AllowSorting = True
            GridTableStylePlanDtl.ReadOnly = True
            GridTableStylePlanDtl.ColumnHeadersVisible = True
            GridTableStylePlanDtl.MappingName = "VALUTA"
            GridTableStylePlanDtl.RowHeadersVisible = True
            GridTableStylePlanDtl.HeaderFont = New Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            GridTableStylePlanDtl.AlternatingBackColor = Color.LightGray
            GridTableStylePlanDtl.BackColor = Color.WhiteSmoke
            GridTableStylePlanDtl.PreferredRowHeight = 19

            ' Edit, delete and search need a row to act on, so they are turned off for an empty
            ' result. Add is left as Activated set it.
            If VALUTACount = 0 Then
                FrmMain.FToolBarEdit.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
                FrmMain.FToolBarFind.Enabled = False
            Else
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
            End If


            ' Only KOD, DATEK, KOL and OKURS get column styles; any other column returned stays
            ' hidden under this table style.
            For InxCol = 0 To objDataSet.Tables(0).Columns.Count - 1
                GridTextColumnStylePlanDtl = New DataGridTextBoxColumn
                With GridTextColumnStylePlanDtl
                    .ReadOnly = True
                    .NullText = ""
                    .Alignment = HorizontalAlignment.Left
                End With
                Select Case Trim(objDataSet.Tables(0).Columns(InxCol).ColumnName)
                    Case "KOD"
                        With GridTextColumnStylePlanDtl
                            .HeaderText = "Код"
                            .MappingName = "KOD"
                            .width = 70
                            .Alignment = HorizontalAlignment.Center
                        End With
                        GridTableStylePlanDtl.GridColumnStyles.Add(GridTextColumnStylePlanDtl)
                    Case "DATEK"
                        With GridTextColumnStylePlanDtl
                            ' vbCrLf puts the header on two lines, and the format shows dates as
                            ' day.month.year with two-digit day and month.
                            .HeaderText = "Дата" & vbCrLf & "обновления курса"
                            .MappingName = "DATEK"
                            .width = 140
                            .format = "dd.MM.yyyy"
                            .Alignment = HorizontalAlignment.Center
                        End With
                        GridTableStylePlanDtl.GridColumnStyles.Add(GridTextColumnStylePlanDtl)
                    Case "KOL"
                        With GridTextColumnStylePlanDtl
                            .HeaderText = "Количество"
                            .MappingName = "KOL"
                            .width = 100
                        End With
                        GridTableStylePlanDtl.GridColumnStyles.Add(GridTextColumnStylePlanDtl)
                    Case "OKURS"
                        With GridTextColumnStylePlanDtl
                            .HeaderText = "Курс (расчётный)"
                            .MappingName = "OKURS"
                            .width = 120
                        End With
                        GridTableStylePlanDtl.GridColumnStyles.Add(GridTextColumnStylePlanDtl)
                End Select
            Next
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(GridTableStylePlanDtl)

        Catch ex As Exception
            MsgError("Ошибка чтения информации из таблицы VALUTA." & vbCrLf & ex.Message.ToString, "Курсы валют по датам")
        Finally
            ' Closing in Finally leaves the shared connection closed whether or not Fill
            ' succeeded.
            gConString.Close()
        End Try

    End Sub

    Private Sub FrmVALUTA_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        FrmMain.FStatusBarPanel.Text = IIf(VALUTACount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VALUTACount.ToString
        ' The Tag is stored so that later grid events update the status bar only while this form
        ' is the current one.
        strLastMDIForm = Me.Tag
        FrmMain.FToolBarAdd.Enabled = True

        FrmMain.FToolBarLoadKurs.Enabled = True

        If VALUTACount = 0 Then
            FrmMain.FToolBarEdit.Enabled = False
            FrmMain.FToolBarDelete.Enabled = False
            FrmMain.FToolBarFind.Enabled = False
        Else
            FrmMain.FToolBarEdit.Enabled = True
            FrmMain.FToolBarDelete.Enabled = True
            FrmMain.FToolBarFind.Enabled = True
        End If

        ' This runs after the count check, so for AUDIT it overrides it: add, delete and rate
        ' loading stay off, while edit and search follow the row count.
        If gUserRole = "AUDIT" Then
            FrmMain.FToolBarAdd.Enabled = False
            FrmMain.FToolBarDelete.Enabled = False
            FrmMain.FToolBarLoadKurs.Enabled = False
        End If

    End Sub

    Private Sub GridVALUTA_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVALUTA.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmVALUTA".ToUpper Then FrmMain.FStatusBarPanel.Text = IIf(VALUTACount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VALUTACount.ToString
    End Sub

    Private Sub GridVALUTA_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVALUTA.DoubleClick
        ' VALUTAAdd is set False before the dialog opens, so the shared flag reads False while it
        ' is shown. Using disposes the dialog once ShowDialog returns.
        VALUTAAdd = False
        Using dlg As New FrmVALUTAD
            dlg.ShowDialog()
        End Using
    End Sub

    Private Sub FrmVALUTA_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' Turns off every toolbar button that Activated may have enabled, so none of them stays
        ' active for this grid while another form is in front.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
    End Sub

    Private Sub GridVALUTA_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridVALUTA.Paint
        ' Reselecting the current row on every paint keeps the full-row highlight after each
        ' redraw.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
    End Sub

End Class
