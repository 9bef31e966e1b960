' Provides the dialog for adding, editing and deleting a foreign counterparty record through the
' stored procedures U_IN_PART_SELECT_BY_ID, U_IN_PART_INSERT, U_IN_PART_UPDATE and
' U_IN_PART_DELETE. The caller sets the shared fields Priz_ADD and ID_Saved before the form loads,
' and these choose between insert mode and edit mode. In edit mode, FillFields reads the record
' into the controls. BtnAdd then routes through Check to AddInPart or EditInPart, which read a
' numeric RC column from the procedure's result. On success they refresh the grid on FrmIn_Partner
' and the combo on FrmIn_Part_Banks. Two country combos, one of codes and one of names, are kept
' at the same index by their event handlers, and every database call closes the shared gConString
' in Finally.
Option Explicit On 

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Math
Imports VELVATIX.GLOBAL
Imports VELVATIX.Common
Imports VELVATIX.VK
Imports VELVATIX.REFRESH

Namespace VELVATIX
Public Class FrmIn_PartnerD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only by Clear_Window after a successful insert; when False, the entered values stay on
    ''' the form, so similar records can be added one after another.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False              'Признак очистки полей ввода
    ''' <summary>
    ''' Shared so the caller can set it before opening the form; Load reads it to set the title and
    ''' button text, and BtnAdd_Click reads it to choose between insert and update.
    ''' </summary>
    Public Shared Priz_ADD          As Boolean = False              'Призрак ввода новой записи
    ''' <summary>
    ''' Key of the record that FillFields, EditInPart and DeleteIn_Partner work on; an insert leaves
    ''' it unchanged and stores the new key in gLastAddedID instead.
    ''' </summary>
    Public Shared ID_Saved          As Integer = 0                  'Старое значение идентификатора записи

#Region " Код, автоматически создаваемый конструктором форм Windows "

    Public Sub New()
        MyBase.New()

        'Конструктор форм Windows Forms требует этот вызов.
        InitializeComponent()

    End Sub

#End Region

    Private Sub FrmIn_PartnerD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        
        ' Only the save button is disabled for this role; the fields can still be edited but
        ' cannot be written.
        If gUserRole = "AUDIT" Then BtnAdd.Enabled = False         'Недоступные элементы управления
        
        CmbCountry.Items.Clear()
        CmbNameCountry.Items.Clear()

        ' Both lists are emptied first so that reopening the form does not duplicate entries. Only
        ' a result of 0 selects the first entries and sets the form's mode; any other result
        ' leaves the title, button and fields as designed.
        Select Case VK.CountryRead(CmbNameCountry, CmbCountry)
            Case 0
                ' Setting the code index fires CmbCountry_SelectedIndexChanged, which moves the
                ' name list to the same index, so both lists start in step before FillFields may
                ' change them.
                CmbCountry.SelectedIndex = 0
                CmbNameCountry.SelectedIndex = 0

                If Priz_ADD Then
                    Me.Text = "Добавление Иностранного контрагента"
                    BtnAdd.Text = "Добавить"
                Else
                    Me.Text = "Коррекция информации об Иностранном контрагенте"
                    BtnAdd.Text = "Записать"
                    ' Runs only in edit mode, after the lists are filled, so the stored country
                    ' code has items to match against.
                    FillFields()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Loads the single record for ID_Saved into the controls; a NULL column becomes an empty text
    ''' box, an unselected country or an unchecked box.
    ''' </summary>
    Private Sub FillFields()
        Dim ds As New DataSet
        Dim da As SqlClient.SqlDataAdapter

        Try
            da = New SqlClient.SqlDataAdapter("EXECUTE U_IN_PART_SELECT_BY_ID  " & _
                                              "@PARTNER_ID     = " + ID_Saved.ToString, _
                                               gConString)
            da.Fill(ds)

            ' An empty result means the row no longer exists, for example after another user
            ' deleted it; the form closes instead of showing blank fields for a record that could
            ' not be saved.
            If ds.Tables(0).Rows.Count <= 0 Then        'Если ставим фокус на ячейку, и предварительно удаляют строку
                MsgError("Иностранный контрагент не найден. Обновите список Иностранных контрагентов.", Me.Text)
                Me.Close()
                Exit Sub
            Else
                'Наименование предприятия
                If IsDBNull(ds.Tables(0).Rows(0).Item("NAMEP")) Then
                    TxtName.Text = ""
                Else
                    TxtName.Text = Trim(CType(ds.Tables(0).Rows(0).Item("NAMEP"), String))
                End If
                'Код страны
                If IsDBNull(ds.Tables(0).Rows(0).Item("KODS")) Then
                    CmbCountry.SelectedIndex = -1
                    CmbNameCountry.SelectedIndex = -1
                Else
                    ' When the code text matches a list item, the combo selects it, and the
                    ' SelectedIndexChanged handler moves the name list to the same index.
                    CmbCountry.Text = Trim(CType(ds.Tables(0).Rows(0).Item("KODS"), String))
                End If
                'ИНН
                If IsDBNull(ds.Tables(0).Rows(0).Item("INN")) Then
                    tbINN.Text = ""
                Else
                    tbINN.Text = Trim(CType(ds.Tables(0).Rows(0).Item("INN"), String))
                End If
                'Адрес
                If IsDBNull(ds.Tables(0).Rows(0).Item("ADRES")) Then
                    tbAdres.Text = ""
                Else
                    tbAdres.Text = Trim(CType(ds.Tables(0).Rows(0).Item("ADRES"), String))
                End If
                'Признак физ/юр лица
                If IsDBNull(ds.Tables(0).Rows(0).Item("TYPE")) Then
                    ' Any non-NULL TYPE checks the box; AddInPart and EditInPart write either "F"
                    ' or NULL, so the two directions agree.
                    ChkFIZFACE_FLAG.Checked = False
                Else
                    ChkFIZFACE_FLAG.Checked = True
                End If

            End If
        Catch ex As Exception
            ' Any failure, including a missing table in the result, is reported and leaves the
            ' form open with whatever fields were already filled.
            MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_SELECT_BY_ID: " + vbNewLine + ex.Message.ToString, Me.Text)
        Finally
            ' Runs on success, error and the early Exit Sub alike, so the shared connection is not
            ' left open.
            gConString.Close()
        End Try
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If Priz_ADD Then
            AddInPart()
        Else
            EditInPart()
        End If
    End Sub

    ''' <summary>
    ''' Validates the input, calls the insert procedure and acts on its RC result; nothing is sent
    ''' when Check fails.
    ''' </summary>
    Private Sub AddInPart()
        Dim ds As New DataSet
        Dim da As SqlClient.SqlDataAdapter
        Dim RC As Integer

        If Check() = True Then
            Try
                ' PARTNER_ID and RC are passed as literal zeros; the outcome is read from the
                ' columns of the returned result set, not from output parameters.
                da = New SqlClient.SqlDataAdapter( _
                     "EXECUTE U_IN_PART_INSERT " + _
                     "@NAMEP        = @pNAMEP, " + _
                     "@KODS         = @pKODS, " + _
                     "@INN          = @pINN,  " + _
                     "@ADRES        = @pADRES,  " + _
                     "@TYPE         = @pTYPE, " + _
                     "@PARTNER_ID   = 0, " + _
                     "@RC           = 0", gConString)
                da.SelectCommand.Parameters.AddWithValue("@pNAMEP", TxtName.Text.Trim)
                da.SelectCommand.Parameters.AddWithValue("@pKODS", CmbCountry.Text.Trim)
                ' The value is trimmed before the test, so an INN of spaces only, for example "
                ' ", has length 0 and is stored as NULL rather than as an empty string; the
                ' address is handled the same way.
                da.SelectCommand.Parameters.AddWithValue("@pINN", IIf(tbINN.Text.Trim.Length = 0, DBNull.Value, tbINN.Text.Trim))
                da.SelectCommand.Parameters.AddWithValue("@pADRES", IIf(tbAdres.Text.Trim.Length = 0, DBNull.Value, tbAdres.Text.Trim))
                ' The flag is stored as "F" when checked and as NULL otherwise, which is the form
                ' FillFields expects when reading it back.
                da.SelectCommand.Parameters.AddWithValue("@pTYPE", IIf(ChkFIZFACE_FLAG.Checked = False, DBNull.Value, "F"))
                da.Fill(ds)
                
                ' Taken from the first row of the first table; if the procedure returns no row,
                ' this indexing throws and the Catch block reports it.
                RC = ds.Tables(0).Rows(0).Item("RC")

                Select Case RC
                    Case 10
                        MsgError("Ошибка при добавлении Иностранного контрагента.", Me.Text)
                    Case 20
                        MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                    Case 90
                        MsgError("Код страны отсутствует в справочнике.", Me.Text)
                    Case 30                                 'Дублирование информации
                        MsgError("Дублирование информации.", Me.Text)
                    Case 0
                        MsgBox("Иностранный контрагент добавлен в базу данных.", MsgBoxStyle.Information, Me.Text)
                        ' The new key is kept globally and passed to both refreshes, so the list
                        ' form and the bank combo can show the record just added.
                        gLastAddedID.PARTNER_ID = ds.Tables(0).Rows(0).Item("PARTNER_ID")
                        FrmIn_Partner.Load_Grid(gLastAddedID.PARTNER_ID)
                        FrmIn_Part_Banks.Load_Cmb(gLastAddedID.PARTNER_ID)
                        ' Fields are cleared only when Priz_Clear_Fields is set; focus then
                        ' returns to the name box for the next entry.
                        Clear_Window()
                        TxtName.Focus()
                    Case Else
                        ' Codes not handled above go to a separate message titled for the
                        ' programmer, so a new procedure code shows up instead of being ignored.
                        MsgError("Необработанный код возврата процедуры U_IN_PART_INSERT: " + RC.ToString, "Сообщение для программиста")
                End Select
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_INSERT: " + vbNewLine + ex.Message.ToString, Me.Text)
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same flow as AddInPart, but the key from ID_Saved is placed in the command text, and the
    ''' form stays open with its values after a successful update.
    ''' </summary>
    Private Sub EditInPart()
        Dim ds As New DataSet
        Dim da As SqlClient.SqlDataAdapter
        Dim RC As Integer

        If Check() = True Then
            Try
                da = New SqlClient.SqlDataAdapter( _
                     "EXECUTE U_IN_PART_UPDATE   " + _
                     "@PARTNER_ID     = " + ID_Saved.ToString + ", " + _
                     "@NAMEP          = @pNAMEP, " + _
                     "@KODS           = @pKODS, " + _
                     "@INN            = @pINN,  " + _
                     "@ADRES          = @pADRES,  " + _
                     "@TYPE           = @pTYPE, " + _
                     "@RC             = 0", gConString)
                da.SelectCommand.Parameters.AddWithValue("@pNAMEP", Trim(TxtName.Text))
                da.SelectCommand.Parameters.AddWithValue("@pKODS", CmbCountry.Text.Trim)
                da.SelectCommand.Parameters.AddWithValue("@pINN", IIf(tbINN.Text.Trim.Length = 0, DBNull.Value, tbINN.Text.Trim))
                da.SelectCommand.Parameters.AddWithValue("@pADRES", IIf(tbAdres.Text.Trim.Length = 0, DBNull.Value, tbAdres.Text.Trim))
                da.SelectCommand.Parameters.AddWithValue("@pTYPE", IIf(ChkFIZFACE_FLAG.Checked = False, DBNull.Value, "F"))
                ds.Clear()
                da.Fill(ds)
                
                RC = ds.Tables(0).Rows(0).Item("RC")

                Select Case RC
                    Case 10                                 'Непрогнозируемая ошибка
                        MsgError("Ошибка при коррекции информации.", Me.Text)
                    ' Returned when ID_Saved no longer matches a row, for example when the record
                    ' was deleted after the list was loaded.
                    Case 15                                 'Иностранный Контрагент не найден. Обновите списочную форму.
                        MsgError("Иностранный Контрагент не найден. Обновите списочную форму.", Me.Text)
                    Case 30                                 'Дублирование информации
                        MsgError("Дублирование информации.", Me.Text)
                    Case 90
                        MsgError("Код страны отсутствует в справочнике.", Me.Text)
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)
                        FrmIn_Partner.Load_Grid(ID_Saved)
                        ' The bank combo is reloaded with the result of GetCurPARTNER_ID_From_Cmb
                        ' rather than with ID_Saved.
                        FrmIn_Part_Banks.Load_Cmb(GetCurPARTNER_ID_From_Cmb)
                        TxtName.Focus()
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_IN_PART_UPDATE: " + RC.ToString, "Сообщение для программиста")
                End Select
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_UPDATE: " + vbNewLine + ex.Message.ToString, Me.Text)
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Tests run in a fixed order: name, then country name, then country code. The first empty one
    ''' gets a beep, a message and focus, and the function returns the False set at entry. Only
    ''' emptiness is checked here; an unknown country code comes back from the procedures as RC 90.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        'Проверка на наличие наименования для Иностранного контрагента
        If TxtName.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует наименование Иностранного контрагента.", _
                    MsgBoxStyle.Exclamation, Me.Text)
            TxtName.Focus()
            Exit Function
        End If

        'Проверка на наличие наименования страны
        If CmbNameCountry.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует наименование страны.", _
                    MsgBoxStyle.Exclamation, Me.Text)
            CmbNameCountry.Focus()
            Exit Function
        End If

        'Проверка на наличие кода страны
        If CmbCountry.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Неверный код страны.", _
                    MsgBoxStyle.Exclamation, Me.Text)
            CmbCountry.Focus()
            Exit Function
        End If

        Check = True

    End Function

    ''' <summary>
    ''' Shared, so a list form can call it without an instance of this dialog; it deletes the record
    ''' in ID_Saved, which the caller must set first.
    ''' </summary>
    Public Shared Sub DeleteIn_Partner()
        Dim ds As New DataSet
        Dim da As SqlClient.SqlDataAdapter
        Dim RC As Integer

        ' DefaultButton2 makes Cancel the default, so pressing Enter on the question does not
        ' delete.
        If MsgBox("Вы действительно хотите удалить Иностранного контрагента ?", MsgBoxStyle.Question + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, "Удаление информации об Иностранном контрагенте") = MsgBoxResult.Ok Then
            Try
                da = New SqlClient.SqlDataAdapter( _
                     "EXECUTE U_IN_PART_DELETE  " + _
                     "@PARTNER_ID  = " + ID_Saved.ToString + ", " + _
                     "@RC          = 0", gConString)
                da.Fill(ds)

                RC = ds.Tables(0).Rows(0).Item("RC")

                ' Codes 20 to 50 mean the record is still referenced from another table and was
                ' not deleted; 11 reports a failure while deleting the counterparty's banks.
                Select Case RC
                    Case 10                                 'Непрогнозируемая ошибка
                        MsgError("Ошибка при удалении информации об Иностранном контрагенте.", "Удаление информации об Иностранном контрагенте")
                    Case 11                                 'Непрогнозируемая ошибка
                        MsgError("Ошибка при удалении Банков Иностранного контрагента.", "Удаление информации об Иностранном контрагенте")
                    Case 20
                        MsgError("Иностранный контрагент не может быть удалён, так как на него есть ссылки в Паспортах сделок.", "Удаление информации об Иностранном контрагенте")
                    Case 30
                        MsgError("Иностранный контрагент не может быть удалён, так как на него есть ссылки в Платежах.", "Удаление информации об Иностранном контрагенте")
                    Case 40
                        MsgError("Иностранный контрагент не может быть удалён, так как на него есть ссылки в Договорах.", "Удаление информации об Иностранном контрагенте")
                    Case 50
                        MsgError("Иностранный контрагент не может быть удалён, так как на него есть ссылки в Займах.", "Удаление информации об Иностранном контрагенте")
                    Case 0
                        ' After a delete, both views are refreshed with the key returned by
                        ' DefPARTNER_ID_For_PS for GetCurPS_ID_From_Cmb, not with the deleted
                        ' ID_Saved.
                        FrmIn_Partner.Load_Grid(DefPARTNER_ID_For_PS(GetCurPS_ID_From_Cmb))
                        FrmIn_Part_Banks.Load_Cmb(DefPARTNER_ID_For_PS(GetCurPS_ID_From_Cmb))
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление информации об Иностранном контрагенте")
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_IN_PART_DELETE: " + RC.ToString, "Сообщение для программиста")
                End Select
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_DELETE: " + vbNewLine + ex.Message.ToString, "Удаление информации об Иностранном контрагенте")
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Called only after a successful insert, and does nothing unless Priz_Clear_Fields is True.
    ''' </summary>
    Private Sub Clear_Window()
        If Priz_Clear_Fields Then
            TxtName.Text = ""
            ' Setting the name index to -1 also sets the code index through the sync handler; the
            ' next line keeps both cleared either way.
            CmbNameCountry.SelectedIndex = -1
            CmbCountry.SelectedIndex = -1
            tbINN.Text = ""
            tbAdres.Text = ""
            ChkFIZFACE_FLAG.Checked = False
        End If
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter moves focus in a fixed cycle: name, country name, country code, INN, address, check
    ''' box, then back to name.
    ''' </summary>
    Private Sub TxtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtName.KeyDown
        If e.KeyCode = Keys.Enter Then CmbNameCountry.Focus()
    End Sub

    ''' <summary>
    ''' Clearing the selection on focus stops the first keystroke from replacing the whole existing
    ''' text; the INN and address boxes do the same.
    ''' </summary>
    Private Sub TxtName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtName.GotFocus
        TxtName.SelectionLength = 0
    End Sub

    Private Sub СmbNameCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbNameCountry.SelectedIndexChanged
        ' The two lists are parallel, with item i of the names matching item i of the codes.
        ' Setting the other list fires its handler, which writes back the same index; since that
        ' index is unchanged, no further event fires and the pair does not loop.
        CmbCountry.SelectedIndex = CmbNameCountry.SelectedIndex
    End Sub

    Private Sub CmbNameCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbNameCountry.KeyDown
        If e.KeyCode = Keys.Enter Then CmbCountry.Focus()
    End Sub

    Private Sub CmbCountry_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbCountry.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The typed code is looked up as an exact item. The name list moves to its index, or
            ' to -1 when nothing matches, and the sync handler then drops the code selection as
            ' well.
            CmbNameCountry.SelectedIndex = CmbCountry.FindStringExact(CmbCountry.Text, 0)
            tbINN.Focus()
        End If
    End Sub

    Private Sub CmbCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCountry.SelectedIndexChanged
        CmbNameCountry.SelectedIndex = CmbCountry.SelectedIndex
    End Sub

    Private Sub CmbCountry_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbCountry.LostFocus
        ' Repeats the Enter lookup so that a code typed and then left by Tab or mouse still brings
        ' the name list into step.
        CmbNameCountry.SelectedIndex = CmbCountry.FindStringExact(CmbCountry.Text, 0)
    End Sub

    Private Sub FrmIn_PartnerD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True           'Отключение звука "бип" на Enter;  Делаем что нам нужно
        End If
    End Sub

    ''' <summary>
    ''' Enter is marked handled inside the combos too, because their KeyDown handlers already move
    ''' focus and the key needs no further processing.
    ''' </summary>
    Private Sub CmbNameCountry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbNameCountry.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True           'Отключение звука "бип" на Enter;  Делаем что нам нужно
        End If
    End Sub

    Private Sub CmbCountry_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CmbCountry.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True           'Отключение звука "бип" на Enter;  Делаем что нам нужно
        End If
    End Sub

    Private Sub tbINN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbINN.GotFocus
        tbINN.SelectionLength = 0
    End Sub

    Private Sub tbINN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbINN.KeyDown
        If e.KeyCode = Keys.Enter Then tbAdres.Focus()
    End Sub

    Private Sub tbINN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbINN.TextChanged
        ' Runs on every text change, including the text set by FillFields and by Clear_Window, not
        ' only on typing.
        Common.FiltrInputNumber(tbINN)
    End Sub

    Private Sub tbAdres_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbAdres.KeyDown
        If e.KeyCode = Keys.Enter Then ChkFIZFACE_FLAG.Focus()
    End Sub

    Private Sub tbAdres_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbAdres.GotFocus
        tbAdres.SelectionLength = 0
    End Sub

    Private Sub ChkFIZFACE_FLAG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkFIZFACE_FLAG.KeyDown
        ' Enter on the check box returns to the name box, closing the focus cycle started in
        ' TxtName_KeyDown.
        If e.KeyCode = Keys.Enter Then TxtName.Focus()
    End Sub

End Class
End Namespace
