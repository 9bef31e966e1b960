' Shows a read-only grid of the rows returned by stored procedure U_VALUTA_SELECT and drives the
' main form's toolbar and "current / total" status counter from it. Load puts the designer grid
' into the shared FGrid and calls the shared FillGridVALUTA, which fills a DataSet, binds it as
' "VALUTA", stores the row count in VALUTACount and builds column styles for four known columns.
' Edit, delete and find are enabled only when rows exist, and the AUDIT role turns add, delete and
' rate loading off again on activation. Double-clicking a row opens FrmVALUTAD as a modal dialog,
' and closing this form only hides it.
Option Explicit On
Imports System.Data.SqlClient
Imports NSI.Common
Public Class FrmVALUTA

    ''' <summary>
    ''' Shared so the shared FillGridVALUTA can reach the grid; it is Nothing until Load runs.
    ''' </summary>
    Public Shared FGrid As DataGrid

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The form is hidden rather than disposed, keeping FGrid valid for later refills.
    ''' </summary>
    Private Sub FrmVALUTA_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        '#60
        e.Cancel = True
        Me.Hide()
    End Sub
    Private Sub FrmVALUTA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must come before FillGridVALUTA, which reaches the grid only through FGrid.
        FGrid = GridVALUTA
        FillGridVALUTA()
    End Sub

    ''' <summary>
    ''' Public and Shared, so it can be called again from outside this form to reload the table;
    ''' each call rebinds the data and replaces the style.
    ''' </summary>
    Public Shared Sub FillGridVALUTA()
        Dim adtVALUTA As SqlDataAdapter
        Dim DsVALUTA As New DataSet()
        Dim iCol As Integer
        Dim DtgGridTableStyle As DataGridTableStyle
        Dim DtgColumnStyle As Object
        Dim strHeader As String

        Try
            adtVALUTA = New SqlDataAdapter("EXECUTE U_VALUTA_SELECT", gConString)
            adtVALUTA.Fill(DsVALUTA, "VALUTA")
            FGrid.TableStyles.Clear()
            FGrid.DataSource = DsVALUTA
            FGrid.DataMember = "VALUTA"
            '------------------------------------------------------------------
            VALUTACount = DsVALUTA.Tables(0).Rows.Count
            ' Updates the counter only when this form was last activated, so refreshing from
            ' another form leaves that form's status text alone; for row 1 of 12 it shows "1 /
            ' 12".
            If strLastMDIForm.ToString.Trim.ToUpper = "FrmVALUTA".ToUpper Then
                FrmMain.FStatusBarPanel.Text = CStr(IIf(VALUTACount = 0, "0", CStr((FGrid.CurrentCell.RowNumber + 1))) & " / " & VALUTACount.ToString)
            End If
            '------------------------------------------------------------------
            DtgGridTableStyle = New DataGridTableStyle
            With DtgGridTableStyle
                .AllowSorting = True
                .ReadOnly = True
                .ColumnHeadersVisible = True
                ' Must equal the DataMember "VALUTA" for the style to take effect.
                .MappingName = "VALUTA"
                .RowHeadersVisible = True
                .HeaderFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                .AlternatingBackColor = Color.LightGray
                .BackColor = Color.WhiteSmoke
                .PreferredRowHeight = 19
            End With
            ' Repeats the count-based switching from Activated, so a reload that empties or fills
            ' the table updates the buttons at once.
            If (VALUTACount = 0) Then
                FrmMain.FToolBarEdit.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
                FrmMain.FToolBarFind.Enabled = False
            Else
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
            End If
            ' Only KOD, DATEK, KOL and OKURS get column styles; any other result column is not
            ' displayed.
            For iCol = 0 To DsVALUTA.Tables(0).Columns.Count - 1
                DtgColumnStyle = New DataGridTextBoxColumn()
                With DtgColumnStyle
                    .ReadOnly = True
                    .NullText = ""
                    .Alignment = HorizontalAlignment.Left
                End With
                strHeader = Trim(DsVALUTA.Tables(0).Columns(iCol).ColumnName)
                Select Case strHeader
                    Case "KOD"
                        With DtgColumnStyle
                            .HeaderText = "Код"
                            .MappingName = "KOD"
                            .width = 70
                            .Alignment = HorizontalAlignment.Center
                        End With
                        DtgGridTableStyle.GridColumnStyles.Add(CType(DtgColumnStyle, DataGridColumnStyle))
                    Case "DATEK"
                        With DtgColumnStyle
                            ' The CR LF pair splits the header text over two lines.
                            .HeaderText = "Дата" & Chr(13) & Chr(10) & "обновления курса"
                            .MappingName = "DATEK"
                            .width = 140
                            ' Shows the date as two-digit day, two-digit month and four-digit
                            ' year, separated by dots.
                            .format = "dd.MM.yyyy"
                            .Alignment = HorizontalAlignment.Center
                        End With
                        DtgGridTableStyle.GridColumnStyles.Add(CType(DtgColumnStyle, DataGridColumnStyle))
                    Case "KOL"
                        With DtgColumnStyle
                            .HeaderText = "Количество"
                            .MappingName = "KOL"
                            .width = 100
                        End With
                        DtgGridTableStyle.GridColumnStyles.Add(CType(DtgColumnStyle, DataGridColumnStyle))
                    Case "OKURS"
                        With DtgColumnStyle
                            .HeaderText = "Курс (расчётный)"
                            .MappingName = "OKURS"
                            .width = 120
                        End With
                        DtgGridTableStyle.GridColumnStyles.Add(CType(DtgColumnStyle, DataGridColumnStyle))
                End Select
            Next iCol
            ' The style is added after binding, and its MappingName ties it to the bound "VALUTA"
            ' table.
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(DtgGridTableStyle)
        Catch Exc As Exception
            ' On failure the grid may stay bound with the default layout.
            MsgError("Ошибка при выполнении хранимой процедуры U_VALUTA_SELECT: " & vbCrLf & Exc.Message.ToString(), "Курсы валют по датам")
        Finally
            ' Closes the shared connection whether the fill succeeded or not.
            gConString.Close()
        End Try
    End Sub


    ''' <summary>
    ''' The counter is written before strLastMDIForm is set, so unlike the other writers it needs no
    ''' form-name check.
    ''' </summary>
    Private Sub FrmVALUTA_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        FrmMain.FStatusBarPanel.Text = CStr(IIf(VALUTACount = 0, "0", CStr((FGrid.CurrentCell.RowNumber + 1))) & " / " & VALUTACount.ToString)
        strLastMDIForm = CStr(Me.Tag)
        FrmMain.FToolBarAdd.Enabled = True
        FrmMain.FToolBarLoadKurs.Enabled = True
        If (VALUTACount = 0) Then
            FrmMain.FToolBarEdit.Enabled = False
            FrmMain.FToolBarDelete.Enabled = False
            FrmMain.FToolBarFind.Enabled = False
        Else
            FrmMain.FToolBarEdit.Enabled = True
            FrmMain.FToolBarDelete.Enabled = True
            FrmMain.FToolBarFind.Enabled = True
        End If
        ' Checked last so that it overrides the earlier settings; for AUDIT, edit and find keep
        ' their count-based state.
        If gUserRole = "AUDIT" Then
            FrmMain.FToolBarAdd.Enabled = False
            FrmMain.FToolBarDelete.Enabled = False
            FrmMain.FToolBarLoadKurs.Enabled = False
        End If
    End Sub

    Private Sub GridVALUTA_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVALUTA.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmVALUTA".ToUpper Then FrmMain.FStatusBarPanel.Text = CStr(IIf(VALUTACount = 0, "0", CStr((FGrid.CurrentCell.RowNumber + 1))) & " / " & VALUTACount.ToString)
    End Sub
    ''' <summary>
    ''' VALUTAAdd is set to False before the dialog opens; Dispose is called after ShowDialog
    ''' returns because a closed modal dialog is only hidden.
    ''' </summary>
    Private Sub GridVALUTA_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVALUTA.DoubleClick
        VALUTAAdd = False
        Dim FrmVALUTADRef As New FrmVALUTAD
        FrmVALUTADRef.ShowDialog()
        FrmVALUTADRef.Dispose()
    End Sub
    ''' <summary>
    ''' Clears this form's buttons so the next activated form starts from a known state.
    ''' </summary>
    Private Sub FrmVALUTA_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
        FrmMain.FToolBarLoadKurs.Enabled = False
    End Sub
    ''' <summary>
    ''' Reselects the current row on each repaint so the whole-row highlight stays visible after
    ''' sorting or redraws.
    ''' </summary>
    Private Sub GridVALUTA_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridVALUTA.Paint
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
    End Sub
End Class
