' Event handlers for a Windows Forms dialog that handle keyboard navigation, input filtering, a
' code tooltip, and adding and editing PS_MOD reissue records. Date text boxes are passed to
' FiltrInputDate on every text change and to FormatInputDate when they lose focus. Enter moves
' focus forward in tab order or jumps to a fixed control, switching tab pages where needed.
' Selecting a row in gridPS_MOD copies its columns into the edit fields. The Add and Edit buttons
' validate those fields through Check_PS_MOD and send them to the stored procedures
' U_PS_MOD_INSERT and U_PS_MOD_UPDATE, using the shared gConString connection and the saved
' RESIDENT_ID_Saved and ID_Saved keys, then read a return code and on success call Load_PS_MOD.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
	Inherits System.Windows.Forms.Form
	
    'Сохранение введенных пользователем данных при переоформлении Паспорта сделки (PS_MOD)

    ''не актуально
    Private Sub tbD_OFORM_PEREVOD_PS_PEREVOD_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbD_OFORM_PEREVOD_PS_PEREVOD.TextChanged
        ' Each date box has the same pair of handlers. FiltrInputDate runs on every text change,
        ' so it sees each keystroke, each pasted value and each assignment from code, and
        ' FormatInputDate runs once when focus leaves. The pairs below for the other date boxes
        ' follow the same pattern.
        FiltrInputDate(tbD_OFORM_PEREVOD_PS_PEREVOD)
    End Sub

    Private Sub tbD_OFORM_PEREVOD_PS_PEREVOD_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tbD_OFORM_PEREVOD_PS_PEREVOD.LostFocus
        FormatInputDate(tbD_OFORM_PEREVOD_PS_PEREVOD)
    End Sub

    Private Sub tbD_CLOSE_PS_PEREVOD_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbD_CLOSE_PS_PEREVOD.TextChanged
        FiltrInputDate(tbD_CLOSE_PS_PEREVOD)
    End Sub

    Private Sub tbD_CLOSE_PS_PEREVOD_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tbD_CLOSE_PS_PEREVOD.LostFocus
        FormatInputDate(tbD_CLOSE_PS_PEREVOD)
    End Sub

    Private Sub tbD_OFORM_PEREVOD_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbD_OFORM_PEREVOD.TextChanged
        FiltrInputDate(tbD_OFORM_PEREVOD)
    End Sub

    Private Sub tbD_OFORM_PEREVOD_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tbD_OFORM_PEREVOD.LostFocus
        FormatInputDate(tbD_OFORM_PEREVOD)
    End Sub

    Private Sub tbD_SIGN_PEREOF_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbD_SIGN_PEREOF.TextChanged
        FiltrInputDate(tbD_SIGN_PEREOF)
    End Sub

    Private Sub tbD_SIGN_PEREOF_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tbD_SIGN_PEREOF.LostFocus
        FormatInputDate(tbD_SIGN_PEREOF)
    End Sub

    Private Sub tbDATE_DOC_PRED_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbDATE_DOC_PRED.TextChanged
        FiltrInputDate(tbDATE_DOC_PRED)
    End Sub

    Private Sub tbDATE_DOC_PRED_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tbDATE_DOC_PRED.LostFocus
        FormatInputDate(tbDATE_DOC_PRED)
    End Sub

    Private Sub tbDATE_PS_NAPRAV_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbDATE_PS_NAPRAV.TextChanged
        FiltrInputDate(tbDATE_PS_NAPRAV)
    End Sub

    Private Sub tbDATE_PS_NAPRAV_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tbDATE_PS_NAPRAV.LostFocus
        FormatInputDate(tbDATE_PS_NAPRAV)
    End Sub

    Private Sub gridPS_MOD_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles gridPS_MOD.Paint
        ' Runs on every repaint, so the current row stays selected after the grid is redrawn.
        ' CurrentRowIndex is -1 when there is no current row, and the guard then skips Select,
        ' which needs a valid row index.
        If gridPS_MOD.CurrentRowIndex >= 0 Then gridPS_MOD.Select(gridPS_MOD.CurrentRowIndex)
    End Sub

    Private Sub tbRegN1_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tbRegN1.GotFocus
        ' Setting SelectionLength to zero on focus stops the whole text from staying selected, so
        ' the first keystroke after tabbing in does not overwrite the existing value.
        tbRegN1.SelectionLength = 0
    End Sub

    Private Sub tbRegN1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbRegN1.KeyDown
        ' Enter behaves like Tab here. Handled marks the key as consumed, and SelectNextControl
        ' moves forward in tab order, stopping only on TabStop controls, entering nested
        ' containers and wrapping to the first control after the last. Many KeyDown handlers below
        ' repeat this block unchanged.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbRegN2_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tbRegN2.GotFocus
        tbRegN2.SelectionLength = 0
    End Sub

    Private Sub tbRegN2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbRegN2.KeyDown
        ' Unlike its neighbours, this handler jumps straight to tbRezerv instead of following tab
        ' order, and it leaves Handled unset.
        If e.KeyCode = Keys.Enter Then tbRezerv.Focus()
    End Sub

    Private Sub tbRezerv_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles tbRezerv.GotFocus
        tbRezerv.SelectionLength = 0
    End Sub

    Private Sub tbRezerv_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbRezerv.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbD_OFORM_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbD_OFORM_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    ' *****************************************************************************
    '                                Изменено   19.10.06
    '                                Введено 20-го октября 06-го года,
    '                                в связи с приказом Приказ ФТС России от 6 сент. 2006 No 1135 
    Private Sub tbNPP_PS_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbNPP_PS_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbREGNB1_PS_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbREGNB1_PS_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbREGNB2_PS_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbREGNB2_PS_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbD_OFORM_PEREVOD_PS_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbD_OFORM_PEREVOD_PS_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbD_CLOSE_PS_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbD_CLOSE_PS_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbO_CLOSE_PS_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbO_CLOSE_PS_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The tab page is selected before Focus is called because a control on a hidden tab
            ' page is not visible and cannot take focus. In the reverse order, focus would stay
            ' where it was.
            TabPS_Credit.SelectedTab = TabPS_MOD
            tbN_PS_MOD.Focus()
        End If
    End Sub
    ' *****************************************************************************

    Private Sub tbN_DOC_PEREOF_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbN_DOC_PEREOF.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbD_SIGN_PEREOF_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbD_SIGN_PEREOF.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbTYPE_DOC_PRED_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbTYPE_DOC_PRED.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbDATE_DOC_PRED_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbDATE_DOC_PRED.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbTYPE_PS_NAPRAV_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cmbTYPE_PS_NAPRAV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbDATE_PS_NAPRAV_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbDATE_PS_NAPRAV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbNAMEB_OFORM_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbNAMEB_OFORM.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Same pattern: the target tab page is shown first, then focus moves to tbF2_R61_G1 on
            ' it.
            TabPS_Credit.SelectedTab = TabPaymentCredit
            tbF2_R61_G1.Focus()
        End If
    End Sub

    Private Sub tbF2_R8_2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbF2_R8_2.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The tab switch comes first so that cmbF2_R62_G1 is visible when Focus is called.
            TabPS_Credit.SelectedTab = TabZadolgnost
            cmbF2_R62_G1.Focus()
        End If
    End Sub

    Private Sub chkF2_R9_1_1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles chkF2_R9_1_1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub chkF2_R9_1_2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles chkF2_R9_1_2.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' A disabled cmbVALK64 cannot take focus, so in that case navigation skips it and goes
            ' to chkF2_R66_INVEST on the investment tab page, the same destination tbOS_USL uses.
            If cmbVALK64.Enabled Then
                cmbVALK64.Focus()
            Else
                TabPS_Credit.SelectedTab = TabLabelInvestirovanie
                chkF2_R66_INVEST.Focus()
            End If
        End If
    End Sub

    Private Sub tbOS_USL_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbOS_USL.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabPS_Credit.SelectedTab = TabLabelInvestirovanie
            chkF2_R66_INVEST.Focus()
        End If
    End Sub


    ' *****************************************************************************
    '                                Изменено   24.11.06
    '                                Исправление технологической ошибки
    Private Sub tbREGNB2_PS_PEREVOD_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles tbREGNB2_PS_PEREVOD.KeyPress
        ' Setting Handled in KeyDown does not suppress the KeyPress event, so the Enter character
        ' (code 13) would still reach the text box. Marking it handled here keeps it out of the
        ' control's default processing.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbO_CLOSE_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbO_CLOSE.TextChanged
        ' MouseMove sets a tooltip only while the text is non-blank, so this handler clears the
        ' tip once the text becomes empty or all spaces. Without it, the description of the
        ' previous code would keep showing.
        If cmbO_CLOSE.Text.Trim.Length = 0 Then
            TTKodUsl.SetToolTip(cmbO_CLOSE, "")
        End If
    End Sub

    Private Sub cmbO_CLOSE_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbO_CLOSE.MouseMove
        ' The tooltip is rebuilt on every mouse movement from whatever the combo currently holds,
        ' so typed or edited text is described as well as picked items.
        If cmbO_CLOSE.Text.Trim.Length > 0 Then
            Dim strOKAM As String = ""
            ' The checks are independent substring searches run in sequence, so when the text
            ' contains several codes the last matching one wins. For example, text containing both
            ' 7.1.2 and 20.4 ends with the 20.4 description. With no match, strOKAM keeps its
            ' initial value, and that value is what SetToolTip receives.
            If cmbO_CLOSE.Text.IndexOf("7.1.1") >= 0 Then _
                 strOKAM = "7.1.1 - Перевод ПС из банка ПС в связи с переводом контракта (кредитного договора) на обслуживание в другой УБ (в другой филиал этого УБ, из ГО в филиал этого УБ, из филиала в ГО этого УБ), а также закрытие"

            If cmbO_CLOSE.Text.IndexOf("7.1.2") >= 0 Then _
                 strOKAM = "7.1.2 - Исполнение сторонами всех обязательств по контракту (кредитному договору), включая исполнение обязательств третьим лицом - резидентом (другим лицом - резидентом)"

            If cmbO_CLOSE.Text.IndexOf("7.1.3") >= 0 Then _
                 strOKAM = "7.1.3 - Уступка резидентом требования по контракту (кредитному договору) другому лицу - резиденту или перевод долга резидентом по контракту (кредитному договору) на другое лицо - резидента"

            If cmbO_CLOSE.Text.IndexOf("7.1.4") >= 0 Then _
                 strOKAM = "7.1.4 - Уступка резидентом требования по контракту (кредитному договору) нерезиденту"

            If cmbO_CLOSE.Text.IndexOf("7.1.5") >= 0 Then _
                 strOKAM = "7.1.5 - Исполнение (прекращение) обязательств по контракту (кредитному договору) по иным, не указанным в подпунктах 7.1.2 - 7.1.4, основаниям, предусмотренным законодательством РФ"

            If cmbO_CLOSE.Text.IndexOf("7.1.6") >= 0 Then _
                 strOKAM = "7.1.6 - Прекращение или отсутствие оснований в контракте (кредитном договоре), требующих оформления ПС"

            If cmbO_CLOSE.Text.IndexOf("7.9") >= 0 Then _
                 strOKAM = "7.9 - Истечение 180 календарных дней, следующих за датой завершения исполнения всех обязательств по контракту (кредитному договору)"

            If cmbO_CLOSE.Text.IndexOf("15.1") >= 0 Then _
                 strOKAM = "15.1 - Перевод ПС в случае реорганизации банка ПС или закрытия филиала уполномоченного банка, являющегося банком ПС"

            If cmbO_CLOSE.Text.IndexOf("20.4") >= 0 Then _
                 strOKAM = "20.4 - Общая сумма обязательств кредитного договора не превышает в эквиваленте 50 тыс. долларов США или ПС оформлен физическим лицом - резидентом"

            TTKodUsl.SetToolTip(cmbO_CLOSE, strOKAM)
        End If
    End Sub

    Private Sub tbRezerv_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tbRezerv.TextChanged
        ' FiltrInputNumber runs on every change, so it also sees pasted text and values set from
        ' code.
        FiltrInputNumber(tbRezerv)
    End Sub

    Private Sub gridPS_MOD_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles gridPS_MOD.CurrentCellChanged
        ' Fires whenever the current cell moves, including within the same row. Nothing is copied
        ' while the grid has no current row.
        If gridPS_MOD.CurrentRowIndex >= 0 Then
            ' Each column is looked up by name through TSGrids.GetColNumberByName with
            ' tsgridPS_MOD and tsgridPS_MODColumnsCount, not by a fixed index. A DBNull cell
            ' becomes an empty text box, because assigning DBNull to a string would throw a cast
            ' exception.
            If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_PS_MOD"))) Then
                tbN_PS_MOD.Text = ""
            Else
                ' The cell value is an Object. Assigning it directly to Text depends on the
                ' implicit conversion allowed by Option Strict Off.
                tbN_PS_MOD.Text = gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_PS_MOD"))
            End If

            If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PS_MOD"))) Then
                tbD_PS_MOD.Text = ""
            Else
                ' Date columns are rendered with the dd.MM.yyyy pattern: two-digit day and month,
                ' then a four-digit year, separated by dots.
                tbD_PS_MOD.Text = Format(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PS_MOD")), "dd.MM.yyyy")
            End If
            
            If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_DOC_PEREOF"))) Then
                tbN_DOC_PEREOF.Text = ""
            Else
                tbN_DOC_PEREOF.Text = gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "N_DOC_PEREOF"))
            End If

            If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_SIGN_PEREOF"))) Then
                tbD_SIGN_PEREOF.Text = ""
            Else
                tbD_SIGN_PEREOF.Text = Format(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_SIGN_PEREOF")), "dd.MM.yyyy")
            End If

            If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PRED_PEREOF"))) Then
                tbD_PRED_PEREOF.Text = ""
            Else
                tbD_PRED_PEREOF.Text = Format(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "D_PRED_PEREOF")), "dd.MM.yyyy")
            End If

            If IsDBNull(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "PRIM"))) Then
                tbPRIM_PS_MOD.Text = ""
            Else
                tbPRIM_PS_MOD.Text = gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "PRIM"))
            End If

        End If
    End Sub

    Private Sub btnAddPS_MOD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddPS_MOD.Click
        Dim MyDataAdapter As SqlDataAdapter
        Dim MyDataSet As New DataSet
        Dim rc As Integer

        ' When Check_PS_MOD returns False, the handler ends before any command is built, so
        ' nothing reaches the database.
        If Check_PS_MOD() = False Then
            Exit Sub
        End If

        ' The command text mixes two kinds of values. The resident and passport keys and the three
        ' dates are joined into the EXECUTE statement, with dates first passed through
        ' FormatDateForSQL. The free-text fields and the user name go in as SqlCommand parameters.
        ' MOD_ID and RC are sent as 0, and the outcome is read from the result set the procedure
        ' returns.
        Try
            'Создаем dataadapter на основе хранимой процедуры
            'и передаем ей все переменные
            Dim MyCommand As New SqlCommand("EXECUTE U_PS_MOD_INSERT @RESIDENT_ID      = " & _
                                                RESIDENT_ID_Saved.ToString & ", @PS_ID            = " & _
                                                ID_Saved.ToString & ", " & _
                                                "@N_PS_MOD         = @pN_PS_MOD" & ", " & _
                                                " @D_PS_MOD         = " & _
                                                FormatDateForSQL(tbD_PS_MOD.Text) & ", " & _
                                                "@N_DOC_PEREOF     = @pN_DOC_PEREOF" & ", " & _
                                                " @D_SIGN_PEREOF    = " & _
                                                FormatDateForSQL(tbD_SIGN_PEREOF.Text.Trim) & ", " & _
                                                "@D_PRED_PEREOF    = " & _
                                                FormatDateForSQL(tbD_PRED_PEREOF.Text.Trim) & ", " & _
                                                "@PRIM             = @pPRIM" & ", " & _
                                                " @USER_ID	        = @pUSER_ID" & ", " & _
                                                "@MOD_ID           = 0, @RC               = 0", _
                                                gConString)
            ' For a blank or all-space box, IIf sends DBNull.Value so the procedure receives SQL
            ' NULL rather than an empty string. Otherwise the trimmed text is sent, so leading and
            ' trailing spaces are never stored.
            MyCommand.Parameters.Add("@pN_PS_MOD", IIf(tbN_PS_MOD.Text.Trim.Length = 0, DBNull.Value, tbN_PS_MOD.Text.Trim))
            MyCommand.Parameters.Add("@pN_DOC_PEREOF", IIf(tbN_DOC_PEREOF.Text.Trim.Length = 0, DBNull.Value, tbN_DOC_PEREOF.Text.Trim))
            MyCommand.Parameters.Add("@pPRIM", IIf(tbPRIM_PS_MOD.Text.Trim.Length = 0, DBNull.Value, tbPRIM_PS_MOD.Text.Trim))
            ' CStr turns gAppUserName into a string value for the user parameter.
            MyCommand.Parameters.Add("@pUSER_ID", CStr(gAppUserName))
            ' Fill opens the connection itself if it is closed, then runs the EXECUTE. The first
            ' row of the first returned table must carry RC, and MOD_ID on success. If the result
            ' set is empty or a column is missing, the lookup throws and the Catch block reports
            ' it.
            MyDataAdapter = New SqlDataAdapter(MyCommand)

            'Заполняем dataset
            MyDataAdapter.Fill(MyDataSet)

            'Считываем код возврата
            rc = MyDataSet.Tables(0).Rows(0).Item("RC")

            'Анализируем код возврата
            Select Case rc
                ' Non-zero codes map to specific failures: 10 insert failed, 20 identifier
                ' calculation failed, 40 duplicate reissue number, 100 event registration failed,
                ' 200 writing the correction date into the passport failed. Each shows a message
                ' and stops, and Exit Sub inside Try still runs the Finally block.
                Case 10
                    MsgError("Ошибка при добавлении информации.", Me.Text)
                    Exit Sub
                Case 20
                    MsgError("Ошибка при вычислении идентификатора записи.", Me.Text)
                    Exit Sub
                Case 40
                    MsgError("Дублирование номера переоформления.", Me.Text)
                    ' For a duplicate number, focus returns to tbN_PS_MOD so the user can correct
                    ' it right away.
                    tbN_PS_MOD.Focus()
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Информация добавлена.", MsgBoxStyle.Information, Me.Text)

                    ' On success, the MOD_ID from the same result row is handed to Load_PS_MOD,
                    ' but only after the modal message box has been closed.
                    Load_PS_MOD(MyDataSet.Tables(0).Rows(0).Item("MOD_ID"))
                    'Устанавливаем фокус в текстовое поле Номер переоформления
                    tbN_PS_MOD.Focus()

                Case Else
                    ' Any code not listed above is reported with its number under a
                    ' programmer-facing caption, so an unexpected procedure code is not silently
                    ' ignored.
                    MsgError("Необработанный код возврата процедуры U_PS_MOD_INSERT: " & rc.ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            ' Covers SQL errors, connection failures and a missing RC row or column. The exception
            ' message follows a CR LF line break.
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_MOD_INSERT: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
        Finally
            ' gConString is the connection handed to the SqlCommand. Closing it in Finally leaves
            ' it closed on every path, including the early Exit Sub branches and exceptions.
            gConString.Close()
        End Try

    End Sub

    Private Sub btnEditPS_MOD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditPS_MOD.Click
        Dim MyDataAdapter As SqlDataAdapter
        Dim MyDataSet As New DataSet
        Dim rc As Integer

        ' Same validation gate as the Add handler: nothing is sent when Check_PS_MOD returns
        ' False.
        If Check_PS_MOD() = False Then
            Exit Sub
        End If

        ' Mirrors the insert call but also sends MOD_ID, read from the grid's current row and
        ' trimmed. The current row decides which record is updated, while the edit fields supply
        ' the new values. No MOD_ID comes back from this procedure; only RC is read.
        Try
            'Создаем dataadapter на основе хранимой процедуры
            'и передаем ей все переменные
            Dim MyCommand As New SqlCommand( _
                                "EXECUTE U_PS_MOD_UPDATE @RESIDENT_ID      = " & _
                                                RESIDENT_ID_Saved.ToString & ", @PS_ID            = " & _
                                                ID_Saved.ToString & ", " & _
                                                "@MOD_ID           = " & _
                                                Trim(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "MOD_ID"))) & ", " & _
                                                "@N_PS_MOD         = @pN_PS_MOD" & ", " & _
                                                " @D_PS_MOD         = " & _
                                                FormatDateForSQL(tbD_PS_MOD.Text) & ", " & _
                                                "@N_DOC_PEREOF     = @pN_DOC_PEREOF" & ", " & _
                                                " @D_SIGN_PEREOF    = " & _
                                                FormatDateForSQL(tbD_SIGN_PEREOF.Text.Trim) & ", " & _
                                                "@D_PRED_PEREOF    = " & _
                                                FormatDateForSQL(tbD_PRED_PEREOF.Text.Trim) & ", " & _
                                                "@PRIM             = @pPRIM" & ", " & _
                                                " @USER_ID	        = @pUSER_ID" & ", " & _
                                                "@RC               = 0", _
                                                gConString)
            MyCommand.Parameters.Add("@pN_PS_MOD", IIf(tbN_PS_MOD.Text.Trim.Length = 0, DBNull.Value, tbN_PS_MOD.Text.Trim))
            MyCommand.Parameters.Add("@pN_DOC_PEREOF", IIf(tbN_DOC_PEREOF.Text.Trim.Length = 0, DBNull.Value, tbN_DOC_PEREOF.Text.Trim))
            MyCommand.Parameters.Add("@pPRIM", IIf(tbPRIM_PS_MOD.Text.Trim.Length = 0, DBNull.Value, tbPRIM_PS_MOD.Text.Trim))
            MyCommand.Parameters.Add("@pUSER_ID", CStr(gAppUserName))
            MyDataAdapter = New SqlDataAdapter(MyCommand)

            'Заполняем dataset
            MyDataAdapter.Fill(MyDataSet)

            'Считываем код возврата
            rc = MyDataSet.Tables(0).Rows(0).Item("RC")

            'Анализируем код возврата
            Select Case rc
                ' Code 20 has no case here, so if U_PS_MOD_UPDATE returned it, it would fall to
                ' Case Else. The other codes carry the same meanings as in the insert handler.
                Case 10
                    MsgError("Ошибка при обновлении информации.", Me.Text)
                    Exit Sub
                Case 40
                    MsgError("Дублирование номера переоформления.", Me.Text)
                    tbN_PS_MOD.Focus()
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Информация изменена.", MsgBoxStyle.Information, Me.Text)

                    ' MOD_ID is read from the grid again rather than from the result set, so the
                    ' reload uses whatever row is current after the message box closes.
                    Load_PS_MOD(Trim(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "MOD_ID"))))

                    'Устанавливаем фокус в текстовое поле Номер переоформления
                    tbN_PS_MOD.Focus()

                Case Else
                    MsgError("Необработанный код возврата процедуры U_PS_MOD_UPDATE: " & rc.ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_MOD_UPDATE: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
        Finally
            ' Closes the shared connection on every exit path, as in the Add handler.
            gConString.Close()
        End Try

    End Sub
	
End Class
End Namespace
