' Builds a control-report form whose title and report are chosen by the text in Me.Tag. On load it
' fills the counterparty combo and sets both dates to today. Picking a counterparty fetches that
' party's deal passports into two parallel combos: cmbPS shows numbers and cmbPS_ID holds the
' matching IDs. On print, the date range is validated first. Then the dates and the chosen IDs go
' into shared fields, and the print routine matching the tag is called, in window or printer mode.
Option Strict Off
Option Explicit On
Imports System
Imports System.Drawing
Imports System.Data
Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmCheck

    ''' <summary>
    ''' Shared range and filter values. btnPrint_Click writes them just before calling a
    ''' FrmReportViewer print routine, so they hold the last printed selection.
    ''' </summary>
    Public Shared DBEG As Date
    Public Shared DEND As Date
    ''' <summary>
    ''' Zero means all counterparties; btnPrint_Click also uses zero when nothing usable is
    ''' selected.
    ''' </summary>
    Public Shared Check_RESIDENT_ID As Integer = 0
    Public Shared Check_PS_ID As Integer = 0

    ''' <summary>
    ''' Rows line up with cmbResidents items from index 1 on, because item 0 is the "&lt; все &gt;"
    ''' entry; row index = combo index - 1.
    ''' </summary>
    Private DS_Residents As New DataSet   ' контрагенты
    ''' <summary>
    ''' Refilled for each counterparty choice; cleared before every Fill so rows from the previous
    ''' counterparty do not pile up.
    ''' </summary>
    Private DS_PS As New DataSet ' паспорта сделок

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Загрузка формы "

    Private Sub FrmCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Tags with no matching case keep the form's designer title, and btnPrint_Click then
        ' prints nothing.
        Select Case Me.Tag
            Case "Check_173_21_2"
                Me.Text = "Контроль информации. Федеральный закон № 173-ФЗ статья 21 пункт 2"
            Case "Check_117_1_3"
                Me.Text = "Контроль информации. Инструкция ЦБ России № 117-И пункт 1.3"
            Case "Check_258_2_4_Export"
                Me.Text = "Контроль информации. Положение ЦБ России № 258-П пункт 2.4 (вывоз товаров)"
            Case "Check_258_2_4_Import"
                Me.Text = "Контроль информации. Положение ЦБ России № 258-П пункт 2.4 (ввоз товаров)"
            Case "Check_258_2_4_Uslugi"
                Me.Text = "Контроль информации. Положение ЦБ России № 258-П пункт 2.4 (услуги)"
            Case "Check_258_2_7"
                Me.Text = "Контроль информации. Положение ЦБ России № 258-П пункт 2.7"
        End Select

        tbBEG.Text = Format(DateTime.Now, "dd.MM.yyyy")
        tbEND.Text = Format(DateTime.Now, "dd.MM.yyyy")

        Dim ret_code As Integer

        ' "< все >" is added before the read so it stays at index 0, which the index-minus-one
        ' lookups into DS_Residents rely on.
        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        ret_code = VK.Read_Residents(cmbResidents, DS_Residents)
        ' A nonzero code removes even the "< все >" item, so the combo is left empty and
        ' btnPrint_Click treats an empty selection as ID 0.
        If ret_code <> 0 Then
            cmbResidents.Items.Clear()
        Else
            cmbResidents.SelectedIndex = 0
            ' Starts the passport combo with only "< все >" and an empty ID list, the same state
            ' the SelectedIndexChanged handler builds for "all".
            cmbPS.Items.Clear()
            cmbPS_ID.Items.Clear()
            cmbPS_ID.Text = ""
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0
        End If

    End Sub

#End Region

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim frmViewer As FrmReportViewer
        ' 0 means show in a viewer window, 1 means send to the printer; it stays 0 if neither
        ' radio button is checked.
        Dim strPrinting As Integer = 0

        ' Nothing is stored or printed unless both dates are present and in order.
        If Check() Then
            DBEG = FormatDateForCrystalReports(tbBEG.Text.Trim)
            DEND = FormatDateForCrystalReports(tbEND.Text.Trim)

            If cmbResidents.Text.Trim.Length <> 0 Then
                If cmbResidents.Text = "< все >" Then
                    Check_RESIDENT_ID = 0
                Else
                    ' Skips the "< все >" entry: choosing combo item 3 reads DS_Residents row 2.
                    Check_RESIDENT_ID = CType(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"), Integer)
                End If
            Else
                Check_RESIDENT_ID = 0
            End If

            If cmbPS.SelectedIndex >= 0 Then
                If cmbPS.SelectedIndex = 0 Then
                    Check_PS_ID = 0
                Else
                    ' Reads the ID from cmbPS_ID, not cmbPS. cmbPS_SelectedIndexChanged keeps its
                    ' selection one position behind cmbPS, so its text is the ID of the chosen
                    ' passport.
                    Check_PS_ID = CType(cmbPS_ID.Text, Integer)
                End If
            Else
                Check_PS_ID = 0
            End If

            If RadioBtnPrintWindow.Checked = True Then
                ' In window mode a viewer form is opened with this form's title before the shared
                ' print routine runs.
                frmViewer = New FrmReportViewer
                frmViewer.Text = Me.Text
                frmViewer.Show()
                strPrinting = 0
            End If
            If RadioBtnPrintPrinter.Checked = True Then
                strPrinting = 1
            End If
            ' The same tag that set the title picks the print routine; each gets the
            ' window/printer flag.
            Select Case Me.Tag
                Case "Check_173_21_2"
                    FrmReportViewer.Print_Check_173_21_2(strPrinting)
                Case "Check_117_1_3"
                    FrmReportViewer.Print_Check_117_1_3(strPrinting)
                Case "Check_258_2_4_Export"
                    FrmReportViewer.Print_Check_258_2_4_Export(strPrinting)
                Case "Check_258_2_4_Import"
                    FrmReportViewer.Print_Check_258_2_4_Import(strPrinting)
                Case "Check_258_2_4_Uslugi"
                    FrmReportViewer.Print_Check_258_2_4_Uslugi(strPrinting)
                Case "Check_258_2_7"
                    FrmReportViewer.Print_Check_258_2_7(strPrinting)
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Returns False after warning and focusing the bad field; style 48 shows an exclamation icon.
    ''' Checks run in order: begin empty, end empty, then begin later than end. For example, 10.05
    ''' to 01.05 fails the last check.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        If tbBEG.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите дату начала диапазона.", 48, Me.Text)
            tbBEG.Focus()
            Exit Function
        ElseIf tbEND.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите дату окончания диапазона.", 48, Me.Text)
            tbEND.Focus()
            Exit Function
        ElseIf (tbBEG.Text.Trim.Length <> 0) And (tbEND.Text.Trim.Length <> 0) Then
            ' Compares the values returned by FormatDateForEqual, not the raw text.
            If FormatDateForEqual(tbBEG.Text) > FormatDateForEqual(tbEND.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", 48, Me.Text)
                tbBEG.Focus()
                Exit Function
            End If
        End If
        Check = True
    End Function

    ''' <summary>
    ''' The filter runs on every text change and the formatting only when focus leaves, so the
    ''' stored text is in final form by the time Check reads it.
    ''' </summary>
    Private Sub tbBEG_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBEG.TextChanged
        FiltrInputDate(tbBEG)
    End Sub
    Private Sub tbBEG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbBEG.LostFocus
        FormatInputDate(tbBEG)
    End Sub

    Private Sub tbEND_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbEND.TextChanged
        FiltrInputDate(tbEND)
    End Sub
    Private Sub tbEND_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbEND.LostFocus
        FormatInputDate(tbEND)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub FrmCheck_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks the Enter character as handled so it is not processed further as a key press; the
        ' KeyDown handlers below move focus instead.
        If CStr(e.KeyChar) = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbBEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbBEG.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter moves forward in tab order, wrapping and including nested controls.
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub tbEND_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbEND.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintWindow.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter on either print-mode option returns to the start date, closing the Enter loop:
            ' dates, counterparty, passport, print mode.
            tbBEG.Focus()
        End If
    End Sub
    Private Sub RadioBtnPrintPrinter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintPrinter.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            tbBEG.Focus()
        End If
    End Sub
    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        ' поиск в combo RESIDENT
        FindInCmb(cmbResidents, True)
    End Sub
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbPS.Focus()
        End If
    End Sub
    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter goes to whichever print mode is currently checked, keeping the user's choice.
            If RadioBtnPrintWindow.Checked = True Then
                RadioBtnPrintWindow.Focus()
            Else
                RadioBtnPrintPrinter.Focus()
            End If
        End If
    End Sub
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        ' обработка выбора клиента
        Dim ret_code As Integer
        ' Index 0 is "< все >", so only a real counterparty triggers a passport read; otherwise
        ' the passport list drops back to "< все >" alone.
        If cmbResidents.SelectedIndex > 0 Then
            ' The "< все >" item is added before the read so that fetched passports start at index
            ' 1, matching cmbPS_ID index 0.
            cmbPS.Items.Clear()
            cmbPS_ID.Items.Clear()
            cmbPS_ID.Text = ""
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0
            If CType(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"), Integer) > 0 Then
                Select Case Me.Tag
                    Case "Check_173_21_2"
                        ' зачитаем  паспорта сделок по контрагенту
                        ret_code = Read_PS_By_Resident_ID(CType(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"), Integer))
                    Case "Check_117_1_3"
                        ' зачитаем  паспорта сделок по контрагенту
                        ret_code = Read_PS_By_Resident_ID(CType(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"), Integer))
                    ' All three 258-П variants read with the same type filter "12349", so they
                    ' list the same passports.
                    Case "Check_258_2_4_Export"
                        ' зачитаем  паспорта сделок по контрагенту и типу
                        ret_code = Read_PS_By_Resident_Type(CType(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"), Integer), "12349")
                    Case "Check_258_2_4_Import"
                        ' зачитаем  паспорта сделок по контрагенту и типу
                        ret_code = Read_PS_By_Resident_Type(CType(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"), Integer), "12349")
                    Case "Check_258_2_4_Uslugi"
                        ' зачитаем  паспорта сделок по контрагенту и типу
                        ret_code = Read_PS_By_Resident_Type(CType(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"), Integer), "12349")
                    Case "Check_258_2_7"
                        ' зачитаем  паспорта сделок по контрагенту
                        ret_code = Read_PS_By_Resident_ID(CType(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"), Integer))
                End Select

            Else
                ' For a non-positive ID the lists are emptied and the handler leaves before the
                ' find button is updated, so that button keeps its previous state.
                cmbPS.Items.Clear()
                cmbPS_ID.Items.Clear()
                cmbPS_ID.Text = ""
                Exit Sub
            End If
            ' ret_code stays 0 if the tag matched no case. On code 8 (no rows) or 16 (error) both
            ' lists are emptied, dropping even "< все >". btnPrint_Click then sees SelectedIndex
            ' -1 and uses ID 0.
            If ret_code = 0 Then
                cmbPS.SelectedIndex = 0
            Else
                cmbPS.Items.Clear()
                cmbPS_ID.Items.Clear()
                cmbPS_ID.Text = ""
            End If
        Else
            cmbPS.Items.Clear()
            cmbPS_ID.Items.Clear()
            cmbPS_ID.Text = ""
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0
        End If

        ' Search is offered only when at least one real passport follows "< все >".
        If cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Returns 0 on success, 8 when the procedure returns no rows, and 16 after showing the
    ''' exception message. For a non-positive ID it clears both lists and returns 0. Fetched rows
    ''' are appended after the existing combo items.
    ''' </summary>
    Private Function Read_PS_By_Resident_ID(ByVal pRESIDENT_ID As Integer) As Integer
        Dim ret_code As Integer
        Dim local_ad As SqlDataAdapter
        Dim irow As Integer

        If pRESIDENT_ID > 0 Then
            Try
                ' The parameter is passed as a named argument to U_PS_SELECT.
                local_ad = New SqlDataAdapter("EXECUTE U_PS_SELECT @RESIDENT_ID = @RESIDENT_ID", gConString)
                local_ad.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", pRESIDENT_ID)
                DS_PS.Clear()
                local_ad.Fill(DS_PS)
                If DS_PS.Tables(0).Rows.Count <= 0 Then
                    ret_code = 8
                    Return ret_code
                Else
                    For irow = 0 To DS_PS.Tables(0).Rows.Count - 1
                        ' Numbers and IDs are added in the same row order, keeping both combos
                        ' aligned by position. Here the number is added untrimmed.
                        cmbPS.Items.Add(DS_PS.Tables(0).Rows(irow).Item("N_PS"))
                        cmbPS_ID.Items.Add(DS_PS.Tables(0).Rows(irow).Item("PS_ID"))
                    Next
                End If
                ret_code = 0
            Catch ex As Exception
                ret_code = 16
                MsgError("Ошибка чтения информации из таблицы U_PS." & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
                Return ret_code
            Finally
                ' Finally runs on every path, including the early Returns, so the shared
                ' connection is closed after each read.
                gConString.Close()
            End Try
        Else
            cmbPS.Items.Clear()
            cmbPS_ID.Items.Clear()
            cmbPS_ID.Text = ""
        End If

        Return ret_code
    End Function

    ''' <summary>
    ''' Same query and return codes as Read_PS_By_Resident_ID, but only rows whose passport number
    ''' passes a type test on its 20th character are listed. So a zero return can still leave cmbPS
    ''' with only "&lt; все &gt;".
    ''' </summary>
    Private Function Read_PS_By_Resident_Type(ByVal pRESIDENT_ID As Integer, ByVal strTYPE_PS As String) As Integer
        Dim ret_code As Integer
        Dim local_ad As SqlDataAdapter
        Dim irow As Integer

        If pRESIDENT_ID > 0 Then
            Try
                local_ad = New SqlDataAdapter("EXECUTE U_PS_SELECT @RESIDENT_ID = @RESIDENT_ID", gConString)
                local_ad.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", pRESIDENT_ID)
                DS_PS.Clear()
                local_ad.Fill(DS_PS)
                If DS_PS.Tables(0).Rows.Count <= 0 Then
                    ret_code = 8
                    Return ret_code
                Else
                    For irow = 0 To DS_PS.Tables(0).Rows.Count - 1
                        Select Case strTYPE_PS
                            ' "34" keeps numbers whose 20th character is 3 or 4. Unlike the other
                            ' cases it adds the number untrimmed.
                            Case "34"
                                ' Mid is 1-based, and for a number shorter than 20 characters it
                                ' returns an empty string, so such rows match no case and are
                                ' skipped.
                                If Mid(CType(DS_PS.Tables(0).Rows(irow).Item("N_PS"), String), 20, 1) = "3" Or Mid(DS_PS.Tables(0).Rows(irow).Item("N_PS"), 20, 1) = "4" Then
                                    cmbPS.Items.Add(DS_PS.Tables(0).Rows(irow).Item("N_PS"))
                                    cmbPS_ID.Items.Add(DS_PS.Tables(0).Rows(irow).Item("PS_ID"))
                                End If
                            Case "49"
                                If Mid(CType(DS_PS.Tables(0).Rows(irow).Item("N_PS"), String), 20, 1) = "4" Or Mid(DS_PS.Tables(0).Rows(irow).Item("N_PS"), 20, 1) = "9" Then
                                    cmbPS.Items.Add(Trim(DS_PS.Tables(0).Rows(irow).Item("N_PS")))
                                    cmbPS_ID.Items.Add(DS_PS.Tables(0).Rows(irow).Item("PS_ID"))
                                End If
                            Case "12349"
                                ' Any of 1, 2, 3, 4 or 9 in position 20 qualifies. A number with
                                ' "5" there is skipped.
                                If Mid(CType(DS_PS.Tables(0).Rows(irow).Item("N_PS"), String), 20, 1) = "1" Or Mid(DS_PS.Tables(0).Rows(irow).Item("N_PS"), 20, 1) = "2" Or Mid(DS_PS.Tables(0).Rows(irow).Item("N_PS"), 20, 1) = "3" Or Mid(DS_PS.Tables(0).Rows(irow).Item("N_PS"), 20, 1) = "4" Or Mid(DS_PS.Tables(0).Rows(irow).Item("N_PS"), 20, 1) = "9" Then
                                    cmbPS.Items.Add(Trim(DS_PS.Tables(0).Rows(irow).Item("N_PS")))
                                    cmbPS_ID.Items.Add(DS_PS.Tables(0).Rows(irow).Item("PS_ID"))
                                End If
                            Case Else
                                ' Other codes are compared as a single character. "2" keeps only
                                ' numbers with "2" at position 20, and any code longer than one
                                ' character never matches.
                                If Mid(CType(DS_PS.Tables(0).Rows(irow).Item("N_PS"), String), 20, 1) = strTYPE_PS Then
                                    cmbPS.Items.Add(Trim(DS_PS.Tables(0).Rows(irow).Item("N_PS")))
                                    cmbPS_ID.Items.Add(DS_PS.Tables(0).Rows(irow).Item("PS_ID"))
                                End If
                        End Select
                    Next
                End If
                ret_code = 0
            Catch ex As Exception
                ret_code = 16
                MsgError("Ошибка чтения информации из таблицы U_PS." & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
                Return ret_code
            Finally
                gConString.Close()
            End Try
        Else
            cmbPS.Items.Clear()
            cmbPS_ID.Items.Clear()
            cmbPS_ID.Text = ""
        End If

        Return ret_code
    End Function

    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        ' поиск в combo PS
        FindInCmb(cmbPS, False)
    End Sub
    ''' <summary>
    ''' Keeps cmbPS_ID one position behind cmbPS. Choosing passport item 2 selects ID item 1, and
    ''' choosing "&lt; все &gt;" sets index -1, which clears the ID selection.
    ''' </summary>
    Private Sub cmbPS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.SelectedIndexChanged
        ' обработка выбора паспорта  - замена прокрутки
        cmbPS_ID.SelectedIndex = cmbPS.SelectedIndex - 1
    End Sub

End Class
End Namespace
