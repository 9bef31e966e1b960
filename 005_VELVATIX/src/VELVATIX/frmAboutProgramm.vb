' Shows an about window with the database server version, the database name and a grid of the
' current user's keys with their expiry dates. On load, SelectVerDB reads the server version, then
' Load_Grid fills the grid and styles its columns. Each query runs on the shared gConString
' connection and closes it in Finally. The two grid event handlers keep the current row selected
' and keep the "current / total" counter up to date.
Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmAboutProgramm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared so code outside the form can reach the grid; it points at gridKeys only after the
    ''' form's Load handler has run.
    ''' </summary>
    Public Shared FGridKeys As DataGrid
    ''' <summary>
    ''' One table style kept for the form's lifetime; Load_Grid clears and rebuilds its column
    ''' styles on each call.
    ''' </summary>
    Private tsgridKeys As New DataGridTableStyle
    Private tsgridKeysColumnsCount As Integer = 0
    Private gridKeysCount As Integer = 0

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns 0 on success and 16 when the query or read fails. On failure lblServerVer keeps
    ''' whatever text it already had.
    ''' </summary>
    Public Function SelectVerDB() As Integer
        Dim SelectDA As SqlClient.SqlDataAdapter
        Dim ConstSpr As New DataSet()
        Dim Row As DataRow
        Dim EndOk As Integer = 0

        Try
            SelectDA = New SqlClient.SqlDataAdapter( _
                "EXECUTE U_VER_DB_SEL_CUR_VER ", gConString)
            SelectDA.Fill(ConstSpr, "SERVERVER")

            ' Only the first row is read. If no rows come back, or VER_UST is null, the label is
            ' left unchanged.
            If ConstSpr.Tables(0).Rows.Count > 0 Then
                Row = ConstSpr.Tables(0).Rows(0)
                If Not IsDBNull(Row("VER_UST")) Then
                    lblServerVer.Text = _
                        Trim(CType(Row("VER_UST"), String))
                End If
            End If

            lblServerVer.Refresh()

        Catch ex As Exception
            ' если нет таблицы или ошибка в запросе
            MsgError("Невозможно определить версию серверной части." & ControlChars.CrLf & _
            "Ошибка чтения информации из таблицы U_VER_DB." & ControlChars.CrLf & ex.Message.ToString, _
                "Сообщение об ошибке.")
            EndOk = 16
        Finally
            ' Runs on success and on failure, so the shared connection is closed after Fill either
            ' way.
            gConString.Close()
        End Try
        Return EndOk
    End Function


    Private Sub FrmAboutProgramm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must come before Load_Grid, because Load_Grid and the grid handlers work through
        ' FGridKeys, not gridKeys.
        FGridKeys = gridKeys ' что бы иметь доступ из MODULE FILTER_KEYS
        Dim OkCode As Integer = SelectVerDB()
        lblKlientVer.Text = "3.4.0"
        LblDB.Text = gDataBaseName
        Load_Grid()
    End Sub

    ''' <summary>
    ''' Loads the user's keys, computes each row's expiry fields in the DataSet, then binds the
    ''' DataSet and applies a table style that shows only the chosen columns.
    ''' </summary>
    Private Sub Load_Grid()

        Dim i As Integer
        Dim DelstrKey As Object
        Dim NameColumn As String
        Dim DataSetKeys As New DataSet()
        Dim Row As DataRow
        Dim KeySprAdapter As SqlClient.SqlDataAdapter
        Dim Col As Array

        Try
            KeySprAdapter = New SqlClient.SqlDataAdapter( _
             "EXECUTE U_RESIDENTS_SELECT_BY_USER_ID @USER_ID = @USER_ID", gConString)
            ' When gAppUserName is Nothing, an empty string is sent, so the parameter always has a
            ' value.
            KeySprAdapter.SelectCommand.Parameters.AddWithValue("@USER_ID", If(gAppUserName, ""))
            KeySprAdapter.Fill(DataSetKeys, "KEYS_INFORM")
            gridKeysCount = DataSetKeys.Tables(0).Rows.Count

            ' Overwrites the expiry date and day count in each row before binding. The grid shows
            ' these computed values, not the ones the procedure returned.
            For i = 0 To DataSetKeys.Tables(0).Rows.Count - 1
                DataSetKeys.Tables(0).Rows(i)("DATE_KEY_EXP") = VK.GetDateKeyExparied(DataSetKeys.Tables(0).Rows(i)("KEY_PRG"), DataSetKeys.Tables(0).Rows(i)("INN"))
                ' Whole days from today to the expiry date. An expiry 10 days ahead gives 10; one
                ' 3 days past gives -3.
                DataSetKeys.Tables(0).Rows(i)("DAYS_BEFORE_EXP") = DateDiff(DateInterval.Day, Date.Today, DataSetKeys.Tables(0).Rows(i)("DATE_KEY_EXP"))
                ' Clamps past expiries to 0, so the -3 above is shown as 0.
                If DataSetKeys.Tables(0).Rows(i)("DAYS_BEFORE_EXP") < 0 Then DataSetKeys.Tables(0).Rows(i)("DAYS_BEFORE_EXP") = 0
            Next

            ' The old style is removed before rebinding, so reloading never leaves a stale style
            ' mapped to KEYS_INFORM.
            FGridKeys.TableStyles.Clear()
            FGridKeys.DataSource = DataSetKeys
            FGridKeys.DataMember = "KEYS_INFORM"

            tsgridKeysColumnsCount = 0
            tsgridKeys.GridColumnStyles.Clear()
            tsgridKeys.AllowSorting = True                                   ' разрешить сортировку
            tsgridKeys.ReadOnly = True
            tsgridKeys.ColumnHeadersVisible = False                          ' Вывод заголовков столбцов (да = true)
            ' Must match the DataMember set above, or the grid does not apply this style.
            tsgridKeys.MappingName = "KEYS_INFORM"                           ' соотнесение стиля с таблицей
            tsgridKeys.RowHeadersVisible = True                ' Вывод границ строк (да = true)
            tsgridKeys.HeaderFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
            tsgridKeys.AlternatingBackColor = Color.LightGray
            tsgridKeys.BackColor = Color.WhiteSmoke
            tsgridKeys.PreferredRowHeight = 19

            ' Column styles are added in the result set's column order. Any column not matched
            ' below gets no style, so the grid does not show it.
            For i = 0 To DataSetKeys.Tables(0).Columns.Count - 1
                DelstrKey = New ClsStyleKeysPrg()
                DelstrKey.StyleKeysPrg("DAYS_BEFORE_EXP")
                DelstrKey.ReadOnly = True
                DelstrKey.NullText = ""
                DelstrKey.Alignment = HorizontalAlignment.Left

                NameColumn = Trim(DataSetKeys.Tables(0).Columns(i).ColumnName)
                ' Each matched column gets its own header, width and alignment. Only the date
                ' column gets a display format.
                If NameColumn = "DATE_KEY_EXP" Then
                    DelstrKey.HeaderText = "Срок действия" & ControlChars.CrLf & "ключа" & ControlChars.CrLf & "до"
                    DelstrKey.MappingName = "DATE_KEY_EXP"
                    DelstrKey.width = 85
                    DelstrKey.Alignment = HorizontalAlignment.Center
                    DelstrKey.format = "dd.MM.yyyy"
                    tsgridKeys.GridColumnStyles.Add(DelstrKey)
                    tsgridKeysColumnsCount = tsgridKeysColumnsCount + 1
                ElseIf NameColumn = "DAYS_BEFORE_EXP" Then
                    DelstrKey.HeaderText = "Количество дней" & ControlChars.CrLf & "до окончания" & ControlChars.CrLf & "срока действия"
                    DelstrKey.MappingName = "DAYS_BEFORE_EXP"
                    DelstrKey.width = 105
                    DelstrKey.Alignment = HorizontalAlignment.Center
                    tsgridKeys.GridColumnStyles.Add(DelstrKey)
                    tsgridKeysColumnsCount = tsgridKeysColumnsCount + 1
                ElseIf NameColumn = "NAMER" Then
                    DelstrKey.HeaderText = "Наименование" & ControlChars.CrLf & "Участника ВЭД"
                    DelstrKey.MappingName = "NAMER"
                    DelstrKey.width = 178
                    tsgridKeys.GridColumnStyles.Add(DelstrKey)
                    tsgridKeysColumnsCount = tsgridKeysColumnsCount + 1
                ElseIf NameColumn = "INN" Then
                    DelstrKey.HeaderText = "ИНН" & ControlChars.CrLf & "Участника ВЭД"
                    DelstrKey.MappingName = "INN"
                    DelstrKey.width = 95
                    tsgridKeys.GridColumnStyles.Add(DelstrKey)
                    tsgridKeysColumnsCount = tsgridKeysColumnsCount + 1
                End If

            Next

            ' Cleared again so that adding a style with an already used MappingName cannot fail.
            FGridKeys.TableStyles.Clear()
            FGridKeys.TableStyles.Add(tsgridKeys)
            If FGridKeys.CurrentRowIndex >= 0 Then FGridKeys.Select(FGridKeys.CurrentRowIndex)
            ' Shows the 1-based current row over the total. With row index 2 of 5 rows this reads
            ' "3 / 5"; with no rows it reads "0 / 0".
            LbCountKeys.Text = CType(IIf(gridKeysCount = 0, "0 / 0", CType(FGridKeys.CurrentRowIndex + 1, String).ToString & " / " & gridKeysCount.ToString), String)

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_RESIDENTS_SELECT_BY_USER_ID:" & ControlChars.CrLf & _
                ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub Link_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles Link.LinkClicked
        Try
            System.Diagnostics.Process.Start("http://www.vendor.example")
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Selects the current row again after each repaint, so the highlight stays visible.
    ''' </summary>
    Private Sub gridKeys_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridKeys.Paint
        If FGridKeys.CurrentRowIndex >= 0 Then FGridKeys.Select(FGridKeys.CurrentRowIndex)   ' выделить строку после PAINT
    End Sub

    ''' <summary>
    ''' Runs when the user moves between cells. It selects the whole row and refreshes the counter
    ''' with the same formula Load_Grid uses.
    ''' </summary>
    Private Sub gridKeys_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridKeys.CurrentCellChanged
        If FGridKeys.CurrentRowIndex >= 0 Then FGridKeys.Select(FGridKeys.CurrentRowIndex)   ' при смене НАИМ выделять строку
        LbCountKeys.Text = CType(IIf(gridKeysCount = 0, "0 / 0", CType(FGridKeys.CurrentRowIndex + 1, String).ToString & " / " & gridKeysCount.ToString), String)
    End Sub

End Class
End Namespace
