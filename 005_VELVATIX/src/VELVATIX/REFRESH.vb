Namespace VELVATIX
''' <summary>
''' Shared helpers for the list windows. They read the key of the current grid row or combo entry,
''' move the cursor to a record by key, search a combo box, and set which FrmMain toolbar buttons
''' are enabled. The key readers return 0 (or "0" or "" for the PRIZ_138 readers) when the owning
''' form is not in its list or choose state or has no current row, so callers take 0 as "nothing
''' selected".
''' </summary>
Module REFRESH


    ''' <summary>
    ''' Opens FrmFindInCmb modally and repeats until the user picks Abort. OK searches forward from
    ''' the item after the current one; Cancel searches backward from the item before it. Neither
    ''' direction wraps round the end of the list. A hit sets MyCmb.SelectedIndex, which raises that
    ''' combo's selection events.
    ''' </summary>
    Public Sub FindInCmb(ByRef MyCmb As Windows.Forms.ComboBox _
    , ByVal VisibleChkRegistr As Boolean)

        Dim BeginFind As Integer, FoundInCmb As Integer
        Dim FoundNomer As Integer, Condition As Boolean

        ' One dialog instance serves every round, so the search text and the case checkbox keep
        ' their values between a forward and a backward search.
        Dim FrmFind As New FrmFindInCmb ' Форма заполнения параметров поиска
        ' This only hides the checkbox. A hidden box keeps its Checked value, and unchecked means
        ' the search ignores case.
        FrmFind.ChkRegistr.Visible = VisibleChkRegistr ' Настроиваем вид формы
        Dim retFrmFindInCmb As Integer = 0

        ' OK (1), Cancel (2) and Abort (3) match the DialogResult values ShowDialog returns.
        ' Closing the dialog with its window close box returns Cancel, so that runs a backward
        ' search instead of leaving.
        While retFrmFindInCmb <> vbAbort
            retFrmFindInCmb = FrmFind.ShowDialog ' Вызов модально

            Select Case retFrmFindInCmb
                Case vbOK ' Поиск ВПЕРЕД

                    Dim ItemCmb As String, TXT As String
                    Condition = False

                    ' With no item selected, SelectedIndex is -1 and the forward scan starts at
                    ' item 0. With the last item selected the range is empty, and the not-found
                    ' message appears.
                    For BeginFind = MyCmb.SelectedIndex + 1 To MyCmb.Items.Count - 1
                        ' DBNull entries are compared as an empty string, so the conversion to
                        ' String does not fail on them.
                        If IsDBNull(MyCmb.Items(BeginFind)) Then
                            ItemCmb = ""
                        Else
                            ItemCmb = MyCmb.Items(BeginFind)
                        End If

                        ' Only the search text is trimmed; items are matched as they stand, spaces
                        ' included.
                        TXT = FrmFind.tbFindText.Text.Trim

                        ' Unchecked means case-insensitive: both sides are upper-cased first.
                        ' Example: "usd" finds an item containing "USD".
                        If FrmFind.ChkRegistr.Checked = False Then
                            ItemCmb = UCase(ItemCmb)
                            TXT = UCase(TXT)
                        End If

                        ' InStr returns the 1-based position of the match, or 0 (vbFalse) when
                        ' there is none, so any nonzero value is a hit anywhere inside the item.
                        If InStr(1, ItemCmb, TXT) <> vbFalse Then
                            Condition = True
                            FoundNomer = BeginFind
                            Exit For
                        End If
                    Next

                    ' When nothing is found the selection stays where it was. 64 + 0 gives an
                    ' information icon with an OK button only.
                    If Condition = True Then
                        MyCmb.SelectedIndex = FoundNomer
                    Else
                        MsgBox("Информация не найдена." & vbCrLf _
                        & "Проверьте контекст и направление поиска.", 64 + 0, FrmFind.Text)
                    End If
                Case vbCancel ' Поиск НАЗАД
                    Dim ItemCmb As String, TXT As String
                    Condition = False

                    ' Scans from the item before the current one down to 0. With SelectedIndex 0
                    ' or -1 the range is empty, and the not-found message appears at once.
                    For BeginFind = MyCmb.SelectedIndex - 1 To 0 Step -1
                        If IsDBNull(MyCmb.Items(BeginFind)) Then
                            ItemCmb = ""
                        Else
                            ItemCmb = MyCmb.Items(BeginFind)
                        End If

                        TXT = FrmFind.tbFindText.Text.Trim

                        If FrmFind.ChkRegistr.Checked = False Then
                            ItemCmb = UCase(ItemCmb)
                            TXT = UCase(TXT)
                        End If

                        If InStr(1, ItemCmb, TXT) <> vbFalse Then
                            Condition = True
                            FoundNomer = BeginFind
                            Exit For
                        End If
                    Next

                    If Condition = True Then
                        MyCmb.SelectedIndex = FoundNomer
                    Else
                        MsgBox("Информация не найдена." & vbCrLf _
                        & "Проверьте контекст и направление поиска.", 64 + 0, FrmFind.Text)
                    End If

                ' Abort ends the search; the combo keeps the last hit.
                Case vbAbort ' Отмена
                    Exit While
            End Select
        End While

        FrmFind.Dispose()


    End Sub

    ''' <summary>
    ''' Sets the toolbar for the list window that was active last. All buttons are switched off
    ''' first, so each per-form routine only has to enable what it allows; a form outside its list
    ''' state therefore ends with every button off.
    ''' </summary>
    Public Sub DefEnabledToolBarGeneral()
        ' Процедура определения доступности элементов Панели инструментов ПО УМОЛЧАНИЮ
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarRefresh.Enabled = False
        FrmMain.FToolBarView.Enabled = False
        FrmMain.FToolBarPrint.Enabled = False
        FrmMain.FToolBarFind.Enabled = False

        FrmMain.FToolBarFiltr.Enabled = False
        FrmMain.FToolBarPerenos.Enabled = False
        FrmMain.FToolBarRaspred.Enabled = False
        FrmMain.FToolBarTuning.Enabled = False

        ' With no last-active form recorded, the toolbar stays fully disabled.
        If IsNothing([GLOBAL].strLastMDIForm) Then Exit Sub

        Dim STR As String
        ' The name is trimmed and upper-cased, and each candidate is upper-cased too, so the match
        ' ignores case and surrounding spaces. A new list form needs its own branch here;
        ' otherwise its name produces the error message below.
        STR = [GLOBAL].strLastMDIForm.Trim.ToUpper

        If STR = "FrmScheta".ToUpper Then
            DefEnabledToolBarFor_FrmScheta()
        ElseIf STR = "FrmBanks".ToUpper Then
            DefEnabledToolBarFor_FrmBanks()
        ElseIf STR = "FrmUpolnomR".ToUpper Then
            DefEnabledToolBarFor_FrmUpolnomR()
        ElseIf STR = "FrmIn_Partner".ToUpper Then
            DefEnabledToolBarFor_FrmIn_Partner()
        ElseIf STR = "FrmIn_Part_Banks".ToUpper Then
            DefEnabledToolBarFor_FrmIn_Part_Banks()
        ElseIf STR = "FrmDOGOVOR".ToUpper Then
            DefEnabledToolBarFor_FrmDOGOVOR()
        ElseIf STR = "FrmListPS".ToUpper Then
            DefEnabledToolBarFor_FrmListPS()
        ElseIf STR = "FrmOplata".ToUpper Then
            DefEnabledToolBarFor_FrmOplata()
        ElseIf STR = "FrmOplataItogi".ToUpper Then
            DefEnabledToolBarFor_FrmOplataItogi()
        ElseIf STR = "FrmPD".ToUpper Then
            DefEnabledToolBarFor_FrmPD()
        ElseIf STR = "FrmSPR_VAL_OPR".ToUpper Then
            DefEnabledToolBarFor_FrmSPR_VAL_OPR()
        ElseIf STR = "FrmSPR_RUB".ToUpper Then
            DefEnabledToolBarFor_FrmSPR_RUB()
        ElseIf STR = "FrmSPR_CONFIRM".ToUpper Then
            DefEnabledToolBarFor_FrmSPR_CONFIRM()
        ElseIf STR = "FrmOBESPECH".ToUpper Then
            DefEnabledToolBarFor_FrmOBESPECH()
        ElseIf STR = "FrmKREDIT".ToUpper Then
            DefEnabledToolBarFor_FrmKREDIT()
        ElseIf STR = "FrmISPOLNEN".ToUpper Then
            DefEnabledToolBarFor_FrmISPOLNEN()
        ElseIf STR = "FrmFiles".ToUpper Then
            DefEnabledToolBarFor_FrmFiles()

        Else
            ' A blank name leaves every button off without a message; only an unknown non-blank
            ' name is reported.
            If [GLOBAL].strLastMDIForm.Trim.Length > 0 Then
                MsgBox("Ошибка! Нет обработки определения доступности кнопок на панели инструментов для списочной формы " + [GLOBAL].strLastMDIForm.Trim + " в процедуре refresh.DefEnabledToolBarGeneral.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the resident key from FrmMain.FCmbRESIDENT_ID. Blank text gives 0. Text that is not a
    ''' number makes CInt throw, and nothing here catches it.
    ''' </summary>
    Public Function GetCurRESIDENT_ID() As Integer
        ' Возвращает идентификатор текущего резидента ИЗ Комбобокса!!!
        Dim myRESIDENT_ID As Integer = 0

        If FrmMain.FCmbRESIDENT_ID.Text.Trim.Length > 0 Then
            myRESIDENT_ID = CInt(FrmMain.FCmbRESIDENT_ID.Text.Trim)
        End If

        Return myRESIDENT_ID

    End Function

    ''' <summary>
    ''' Same rules as GetCurRESIDENT_ID: blank gives 0, and non-numeric text throws.
    ''' </summary>
    Public Function GetCurPS_ID_From_Cmb() As Integer
        ' Возвращает идентификатор текущей ПС ИЗ Комбобокса!!!
        Dim myPS_ID As Integer = 0

        If FrmMain.FCmbPS_ID.Text.Trim.Length > 0 Then
            myPS_ID = CInt(FrmMain.FCmbPS_ID.Text.Trim)
        End If

        Return myPS_ID

    End Function

    ''' <summary>
    ''' Blank gives 0; non-numeric text throws from CInt.
    ''' </summary>
    Public Function GetCurPS_PRIZ_138_From_Cmb() As Integer
        ' Возвращает текущее значение сплошной регистрации ПС ИЗ Комбобокса!!!
        Dim myPS_PRIZ_138 As Integer = 0

        If FrmMain.FCmbPS_PRIZ_138.Text.Trim.Length > 0 Then
            myPS_PRIZ_138 = CInt(FrmMain.FCmbPS_PRIZ_138.Text.Trim)
        End If

        Return myPS_PRIZ_138

    End Function

    ''' <summary>
    ''' The test is on FCmbPS_ID, but the value returned is FCmbPS.Text, untrimmed. An empty ID
    ''' combo returns "" whatever the visible combo shows.
    ''' </summary>
    Public Function GetCurN_PS_From_Cmb() As String
        ' Возвращает номер текущей ПС ИЗ Комбобокса!!!
        Dim myN_PS As String = ""

        If FrmMain.FCmbPS_ID.Text.Trim.Length > 0 Then
            myN_PS = FrmMain.FCmbPS.Text
        End If

        Return myN_PS

    End Function




    ''' <summary>
    ''' Reads SCHET_ID from the current FrmScheta grid row. Only the list and choose states count;
    ''' any other state, or no current row (index -1), gives 0. The cell is converted implicitly to
    ''' Integer, so a DBNull cell throws.
    ''' </summary>
    Public Function GetCurSCHET_ID() As Integer

        'GetCurSCHET_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущего СЧЕТА.
        '                 (функция используется при переходе на другие, зависимые 
        '                  информационные таблицы).
        '                 Возвращает 0, если невозможно определить код текущего счета

        Dim CurSCHET_ID As Integer = 0

        If FrmScheta.intStateFrm = FrmScheta.StForm_List _
        Or FrmScheta.intStateFrm = FrmScheta.StForm_List_choose Then
            If FrmScheta.FGrid.CurrentRowIndex >= 0 Then
                CurSCHET_ID = FrmScheta.FGrid.Item( _
                FrmScheta.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmScheta.FTS, FrmScheta.FTSColumnsCount, "SCHET_ID") + 0 _
                )
            End If
        End If

        Return CurSCHET_ID

        'end function GetCurSCHET_ID() As integer
    End Function

    ''' <summary>
    ''' FILES_ID from FrmFiles, with the same state and current-row rules; otherwise 0.
    ''' </summary>
    Public Function GetCurFiles_ID() As Integer

        'GetCurFiles_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущего ФАЙЛА.
        '                 (функция используется при переходе на другие, зависимые 
        '                  информационные таблицы).
        '                 Возвращает 0, если невозможно определить код текущего файла

        Dim CurFiles_ID As Integer = 0

        If FrmFiles.intStateFrm = FrmFiles.StForm_List _
        Or FrmFiles.intStateFrm = FrmFiles.StForm_List_choose Then
            If FrmFiles.FGrid.CurrentRowIndex >= 0 And FrmFiles.intFGridRowCount > 0 Then
                CurFiles_ID = FrmFiles.FGrid.Item( _
                FrmFiles.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmFiles.FTS, FrmFiles.FTSColumnsCount, "FILES_ID") + 0 _
                )
            End If
        End If

        Return CurFiles_ID

        'end function GetCurFiles_ID() As integer
    End Function

    ''' <summary>
    ''' OPL_ID from FrmOplata; 0 outside the list or choose state, or with no current row.
    ''' </summary>
    Public Function GetCurOPL_ID() As Integer
        'GetCurOPL_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущей оплаты.
        '               (функция используется при переходе на другие, зависимые 
        '                информационные таблицы).
        '               Возвращает 0, если невозможно определить код текущей оплаты
        Dim CurOPL_ID As Integer = 0

        If FrmOplata.intStateFrm = FrmOplata.StForm_List _
        Or FrmOplata.intStateFrm = FrmOplata.StForm_List_choose Then
            If FrmOplata.FGrid.CurrentRowIndex >= 0 And FrmOplata.intFGridRowCount > 0 Then
                CurOPL_ID = FrmOplata.FGrid.Item( _
                FrmOplata.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmOplata.FTS, FrmOplata.FTSColumnsCount, "OPL_ID") + 0 _
                )
            End If
        End If

        Return CurOPL_ID
    End Function

    ''' <summary>
    ''' PD_ID from FrmPD. Any exception during the cell read is swallowed and the result stays 0, so
    ''' a failed read looks the same as no record.
    ''' </summary>
    Public Function GetCurPD_ID() As Integer
        'GetCurPD_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущего платежного документа.
        '               (функция используется при переходе на другие, зависимые 
        '                информационные таблицы).
        '               Возвращает 0, если невозможно определить код текущего платежного документа
        Dim CurPD_ID As Integer = 0

        If FrmPD.intStateFrm = FrmPD.StForm_List _
        Or FrmPD.intStateFrm = FrmPD.StForm_List_choose Then
            If FrmPD.FGrid.CurrentRowIndex >= 0 Then
                Try
                    CurPD_ID = FrmPD.FGrid.Item( _
                    FrmPD.FGrid.CurrentRowIndex _
                    , TSGrids.GetColNumberByName(FrmPD.FTS, FrmPD.FTSColumnsCount, "PD_ID") + 0 _
                    )
                Catch ex As Exception
                End Try
            End If
        End If

        Return CurPD_ID
    End Function

    ''' <summary>
    ''' PS_ID from FrmListPS; 0 outside the list or choose state, or with no current row.
    ''' </summary>
    Public Function GetCurPS_ID() As Integer
        'GetCurPS_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущей ПС.
        '               (функция используется при переходе на другие, зависимые 
        '                информационные таблицы).
        '               Возвращает 0, если невозможно определить код текущей ПС
        Dim CurPS_ID As Integer = 0

        If FrmListPS.intStateFrm = FrmListPS.StForm_List _
        Or FrmListPS.intStateFrm = FrmListPS.StForm_List_choose Then
            If FrmListPS.FGrid.CurrentRowIndex >= 0 And FrmListPS.intFGridRowCount > 0 Then
                CurPS_ID = FrmListPS.FGrid.Item( _
                FrmListPS.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmListPS.FTS, FrmListPS.FTSColumnsCount, "PS_ID") + 0 _
                )
            End If
        End If

        Return CurPS_ID
    End Function

    ''' <summary>
    ''' Toolbar for FrmScheta. Only the list state enables anything; the choose state leaves every
    ''' button off. Edit, Delete and Find need at least one row.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmScheta()
        ' Процедура определения доступности элементов Панели инструментов для План-график
        If FrmScheta.intStateFrm = FrmScheta.StForm_List Then
            FrmMain.FToolBarAdd.Enabled = True
            FrmMain.FToolBarRefresh.Enabled = True
            If FrmScheta.intFGridRowCount > 0 Then
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
            End If
            ' This block must stay after the enabling lines, since it only switches Add and Delete
            ' back off; Edit, Refresh and Find remain available to AUDIT. The role comparison is
            ' exact and case-sensitive.
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Add follows FrmFiles.AllowAdding instead of always being on. View needs a row, like Edit and
    ''' Delete.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmFiles()
        ' Процедура определения доступности элементов Панели инструментов для файлов
        If FrmFiles.intStateFrm = FrmFiles.StForm_List Then
            If FrmFiles.AllowAdding = True Then
                FrmMain.FToolBarAdd.Enabled = True
            End If
            FrmMain.FToolBarRefresh.Enabled = True
            If FrmFiles.intFGridRowCount > 0 Then
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarView.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Beyond Refresh, the buttons need a passport in FrmMain.FCmbPS, and that passport must be of
    ''' contract type.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmOBESPECH()
        ' Процедура определения доступности элементов Панели инструментов для ОБЕСПЕЧЕНИЯ
        If FrmOBESPECH.intStateFrm = FrmOBESPECH.StForm_List Then
            FrmMain.FToolBarRefresh.Enabled = True
            If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                ' For an unrecognised type character the check shows a message and returns False,
                ' so Add stays off here.
                If IsCurPS_Contract_From_Cmb() = True Then
                    FrmMain.FToolBarAdd.Enabled = True
                    If FrmOBESPECH.intFGridRowCount > 0 Then
                        FrmMain.FToolBarEdit.Enabled = True
                        FrmMain.FToolBarDelete.Enabled = True
                        FrmMain.FToolBarFind.Enabled = True
                    End If
                End If
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rules as collateral: beyond Refresh, buttons need a selected contract-type passport.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmKREDIT()
        ' Процедура определения доступности элементов Панели инструментов для КРЕДИТа
        If FrmKREDIT.intStateFrm = FrmKREDIT.StForm_List Then
            FrmMain.FToolBarRefresh.Enabled = True
            If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                If IsCurPS_Contract_From_Cmb() = True Then
                    FrmMain.FToolBarAdd.Enabled = True
                    If FrmKREDIT.intFGridRowCount > 0 Then
                        FrmMain.FToolBarEdit.Enabled = True
                        FrmMain.FToolBarDelete.Enabled = True
                        FrmMain.FToolBarFind.Enabled = True
                    End If
                End If
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The inverse of collateral and credit: buttons beyond Refresh need a selected passport that
    ''' is not of contract type.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmISPOLNEN()
        ' Процедура определения доступности элементов Панели инструментов для семантики КАССОВОГО исполнения
        If FrmISPOLNEN.intStateFrm = FrmISPOLNEN.StForm_List Then
            FrmMain.FToolBarRefresh.Enabled = True
            If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                ' An unrecognised type character also returns False, after its message, so it
                ' counts as non-contract here and enables Add.
                If IsCurPS_Contract_From_Cmb() = False Then
                    FrmMain.FToolBarAdd.Enabled = True
                    If FrmISPOLNEN.intFGridRowCount > 0 Then
                        FrmMain.FToolBarEdit.Enabled = True
                        FrmMain.FToolBarDelete.Enabled = True
                        FrmMain.FToolBarFind.Enabled = True
                    End If
                End If
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as FrmScheta.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmUpolnomR()
        ' Процедура определения доступности элементов Панели инструментов для Upolnom R
        If FrmUpolnomR.intStateFrm = FrmUpolnomR.StForm_List Then
            FrmMain.FToolBarAdd.Enabled = True
            FrmMain.FToolBarRefresh.Enabled = True
            If FrmUpolnomR.intFGridRowCount > 0 Then
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as FrmScheta.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmIn_Partner()
        ' Процедура определения доступности элементов Панели инструментов для IN_Partner
        If FrmIn_Partner.intStateFrm = FrmIn_Partner.StForm_List Then
            FrmMain.FToolBarAdd.Enabled = True
            FrmMain.FToolBarRefresh.Enabled = True
            If FrmIn_Partner.intFGridRowCount > 0 Then
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Add needs text in FrmIn_Part_Banks.FCmbIN_PART; Edit, Delete and Find depend only on the row
    ''' count.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmIn_Part_Banks()
        ' Процедура определения доступности элементов Панели инструментов для IN_Part_Banks
        If FrmIn_Part_Banks.intStateFrm = FrmIn_Part_Banks.StForm_List Then
            If FrmIn_Part_Banks.FCmbIN_PART.Text.Trim.Length > 0 Then
                FrmMain.FToolBarAdd.Enabled = True
            End If
            FrmMain.FToolBarRefresh.Enabled = True
            If FrmIn_Part_Banks.intFGridRowCount > 0 Then
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter is enabled even on an empty list, so a filter that leaves no rows can still be
    ''' changed.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmDOGOVOR()
        ' Процедура определения доступности элементов Панели инструментов для Dogovor
        If FrmDOGOVOR.intStateFrm = FrmDOGOVOR.StForm_List Then
            FrmMain.FToolBarAdd.Enabled = True
            FrmMain.FToolBarRefresh.Enabled = True
            FrmMain.FToolBarFiltr.Enabled = True
            If FrmDOGOVOR.intFGridRowCount > 0 Then
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' View and Print join Edit, Delete and Find only when there is at least one row.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmListPS()
        ' Процедура определения доступности элементов Панели инструментов для ListPS
        If FrmListPS.intStateFrm = FrmListPS.StForm_List Then
            FrmMain.FToolBarAdd.Enabled = True
            FrmMain.FToolBarRefresh.Enabled = True
            FrmMain.FToolBarFiltr.Enabled = True
            If FrmListPS.intFGridRowCount > 0 Then
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
                FrmMain.FToolBarView.Enabled = True
                FrmMain.FToolBarPrint.Enabled = True
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filter and Tuning are on for any list state; FToolBarPerenos and FToolBarRaspred need a row.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmOplata()
        ' Процедура определения доступности элементов Панели инструментов для Оплаты (пр-ва к оплате)
        If FrmOplata.intStateFrm = FrmOplata.StForm_List Then
            FrmMain.FToolBarAdd.Enabled = True
            FrmMain.FToolBarRefresh.Enabled = True
            FrmMain.FToolBarFiltr.Enabled = True
            FrmMain.FToolBarTuning.Enabled = True
            If FrmOplata.intFGridRowCount > 0 Then
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
                FrmMain.FToolBarPerenos.Enabled = True
                FrmMain.FToolBarRaspred.Enabled = True
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only Refresh is ever enabled here, so no AUDIT check is needed.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmOplataItogi()
        ' Процедура определения доступности элементов Панели инструментов для Оплаты (итоги - принятые ассигнования и кассовое исполнение)
        If FrmOplataItogi.intStateFrm = FrmOplataItogi.StForm_List Then
            FrmMain.FToolBarRefresh.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' View and Print are on even with no rows; FToolBarPerenos needs a row, like Edit and Delete.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmSPR_VAL_OPR()
        ' Процедура определения доступности элементов Панели инструментов для СПРАВОЧНИКа особых операций
        If FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List Then
            FrmMain.FToolBarAdd.Enabled = True
            FrmMain.FToolBarRefresh.Enabled = True
            FrmMain.FToolBarFiltr.Enabled = True
            FrmMain.FToolBarView.Enabled = True
            FrmMain.FToolBarPrint.Enabled = True
            If FrmSPR_VAL_OPR.intFGridRowCount > 0 Then
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
                FrmMain.FToolBarPerenos.Enabled = True
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same button set as FrmSPR_VAL_OPR.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmSPR_RUB()
        ' Процедура определения доступности элементов Панели инструментов для субсчетов
        If FrmSPR_RUB.intStateFrm = FrmSPR_RUB.StForm_List Then
            FrmMain.FToolBarAdd.Enabled = True
            FrmMain.FToolBarRefresh.Enabled = True
            FrmMain.FToolBarFiltr.Enabled = True
            FrmMain.FToolBarView.Enabled = True
            FrmMain.FToolBarPrint.Enabled = True
            If FrmSPR_RUB.intFGridRowCount > 0 Then
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
                FrmMain.FToolBarPerenos.Enabled = True
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refresh, Filter, View, Print and Tuning do not depend on the passport. Add needs text in
    ''' FrmMain.FCmbPS, and the row-bound buttons also need at least one row.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmSPR_CONFIRM()
        ' Процедура определения доступности элементов Панели инструментов для Докуменов-основании к СПРАВОЧНикам платежей
        If FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List Then
            FrmMain.FToolBarRefresh.Enabled = True
            FrmMain.FToolBarFiltr.Enabled = True
            FrmMain.FToolBarView.Enabled = True
            FrmMain.FToolBarPrint.Enabled = True
            FrmMain.FToolBarTuning.Enabled = True
            If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                FrmMain.FToolBarAdd.Enabled = True
                If FrmSPR_CONFIRM.intFGridRowCount > 0 Then
                    FrmMain.FToolBarEdit.Enabled = True
                    FrmMain.FToolBarDelete.Enabled = True
                    FrmMain.FToolBarFind.Enabled = True
                    FrmMain.FToolBarRaspred.Enabled = True
                End If
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' View, Print and FToolBarRaspred need a row; Filter and Tuning are on for any list state.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmPD()
        ' Процедура определения доступности элементов Панели инструментов для ПД
        If FrmPD.intStateFrm = FrmPD.StForm_List Then
            FrmMain.FToolBarAdd.Enabled = True
            FrmMain.FToolBarRefresh.Enabled = True
            FrmMain.FToolBarFiltr.Enabled = True
            FrmMain.FToolBarTuning.Enabled = True
            If FrmPD.intFGridRowCount > 0 Then
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
                FrmMain.FToolBarView.Enabled = True
                FrmMain.FToolBarPrint.Enabled = True
                FrmMain.FToolBarRaspred.Enabled = True
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as FrmScheta.
    ''' </summary>
    Public Sub DefEnabledToolBarFor_FrmBanks()
        ' Процедура определения доступности элементов Панели инструментов для Bank
        If FrmBanks.intStateFrm = FrmBanks.StForm_List Then
            FrmMain.FToolBarAdd.Enabled = True
            FrmMain.FToolBarRefresh.Enabled = True
            If FrmBanks.intFGridRowCount > 0 Then
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
                FrmMain.FToolBarFind.Enabled = True
            End If
            If gUserRole = "AUDIT" Then
                FrmMain.FToolBarAdd.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' BANK_ID from FrmBanks; 0 outside the list or choose state, or with no current row.
    ''' </summary>
    Public Function GetCurBANK_ID() As Integer
        'GetCurBANK_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущего БАНКА.
        '                 (функция используется при переходе на другие, зависимые 
        '                  информационные таблицы).
        '                 Возвращает 0, если невозможно определить код текущего банк


        Dim CurBANK_ID As Integer = 0

        If FrmBanks.intStateFrm = FrmBanks.StForm_List _
        Or FrmBanks.intStateFrm = FrmBanks.StForm_List_choose Then
            If FrmBanks.FGrid.CurrentRowIndex >= 0 Then
                CurBANK_ID = FrmBanks.FGrid.Item( _
                FrmBanks.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID") + 0 _
                )
            End If
        End If

        Return CurBANK_ID
        'end function GetCurBANK_ID() As integer
    End Function

    ''' <summary>
    ''' As in GetCurPD_ID, a failed read is swallowed and returns 0.
    ''' </summary>
    Public Function GetCurUPOLNOMR_ID() As Integer
        'GetCurUPOLNOMR_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущего ПОЛНОМОЧИЯ Руководителя.
        '                    (функция используется при переходе на другие, зависимые 
        '                     информационные таблицы).
        '                    Возвращает 0, если невозможно определить код текущего полномочия Руководителя
        Dim CurUPOLNOMR_ID As Integer = 0

        If FrmUpolnomR.intStateFrm = FrmUpolnomR.StForm_List _
        Or FrmUpolnomR.intStateFrm = FrmUpolnomR.StForm_List_choose Then
            If FrmUpolnomR.FGrid.CurrentRowIndex >= 0 Then
                Try
                    CurUPOLNOMR_ID = FrmUpolnomR.FGrid.Item( _
                    FrmUpolnomR.FGrid.CurrentRowIndex _
                    , TSGrids.GetColNumberByName(FrmUpolnomR.FTS, FrmUpolnomR.FTSColumnsCount, "UPOLNOMR_ID") + 0 _
                    )
                Catch ex As Exception
                End Try
            End If
        End If

        Return CurUPOLNOMR_ID
        'end function GetCurUPOLNOMR_ID() As integer
    End Function

    ''' <summary>
    ''' PARTNER_ID from FrmIn_Partner; 0 outside the list or choose state, or with no current row.
    ''' </summary>
    Public Function GetCurPARTNER_ID() As Integer
        'GetCurPARTNER_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущего ИСТОЧНИКа ВЫПЛАТ ПЕРВИЧНЫХ ДОКУМЕНТОВ.
        '                   (функция используется при переходе на другие, зависимые 
        '                    информационные таблицы).
        '                   Возвращает 0, если невозможно определить код текущего ИСТОЧНИКа ВЫПЛАТ ПЕРВИЧНЫХ ДОКУМЕНТОВ
        Dim CurPARTNER_ID As Integer = 0

        If FrmIn_Partner.intStateFrm = FrmIn_Partner.StForm_List _
        Or FrmIn_Partner.intStateFrm = FrmIn_Partner.StForm_List_choose Then
            If FrmIn_Partner.FGrid.CurrentRowIndex >= 0 Then
                CurPARTNER_ID = FrmIn_Partner.FGrid.Item( _
                FrmIn_Partner.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmIn_Partner.FTS, FrmIn_Partner.FTSColumnsCount, "PARTNER_ID") + 0 _
                )
            End If
        End If

        Return CurPARTNER_ID
        'end function GetCurPARTNER_ID() As integer
    End Function

    ''' <summary>
    ''' Reads the partner key from FrmIn_Part_Banks' ID combo, not from FrmIn_Partner. Gives 0 when
    ''' that form is outside its list or choose state or the combo is blank; non-numeric text
    ''' throws.
    ''' </summary>
    Public Function GetCurPARTNER_ID_From_Cmb() As Integer
        'GetCurPARTNER_ID_From_Cmb - Возвращает _ИДЕНТИФИКАТОР_ (КОД) ИСТОЧНИКа ВЫПЛАТ ПЕРВИЧНЫХ ДОКУМЕНТОВ    
        '                            из Комбобокса !!!
        Dim myIN_PART_ID As Integer = 0

        If FrmIn_Part_Banks.intStateFrm = FrmIn_Part_Banks.StForm_List _
        Or FrmIn_Part_Banks.intStateFrm = FrmIn_Part_Banks.StForm_List_choose Then
            If FrmIn_Part_Banks.FCmbIN_PART_ID.Text.Trim.Length > 0 Then
                myIN_PART_ID = CInt(FrmIn_Part_Banks.FCmbIN_PART_ID.Text.Trim)
            End If
        End If

        Return myIN_PART_ID
        'end function GetCurPARTNER_ID_From_Cmb() As integer
    End Function

    ''' <summary>
    ''' Blank ID combo, or a form outside its list or choose state, gives 0; non-numeric text throws
    ''' from CInt.
    ''' </summary>
    Public Function GetCurSPR_VAL_OPR_ID_From_Cmb() As Integer
        'GetCurSPR_VAL_OPR_ID_From_Cmb - Возвращает _ИДЕНТИФИКАТОР_ (КОД) Справочника Особых Операций 
        '                                из Комбобокса !!!
        Dim mySPR_VAL_OPR_ID As Integer = 0

        If FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List _
        Or FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List_choose Then
            If FrmSPR_VAL_OPR.FCombobox_ID.Text.Trim.Length > 0 Then
                mySPR_VAL_OPR_ID = CInt(FrmSPR_VAL_OPR.FCombobox_ID.Text.Trim)
            End If
        End If

        Return mySPR_VAL_OPR_ID
        'end function GetCurSPR_VAL_OPR_ID_From_Cmb() As integer
    End Function

    ''' <summary>
    ''' SPR_ID of the current FrmSPR_VAL_OPR row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurSPR_VAL_OPR_ID() As Integer
        'GetCurSPR_VAL_OPR_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) Справочника Особых Операций
        '                       (функция используется при переходе на другие, зависимые 
        '                       информационные таблицы).
        '                       Возвращает 0, если невозможно определить код текущего Справочника Особых Операций
        Dim CurSPR_VAL_OPR_ID As Integer = 0

        If FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List _
        Or FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List_choose Then
            If FrmSPR_VAL_OPR.FGrid.CurrentRowIndex >= 0 And FrmSPR_VAL_OPR.intFGridRowCount > 0 Then
                CurSPR_VAL_OPR_ID = FrmSPR_VAL_OPR.FGrid.Item( _
                FrmSPR_VAL_OPR.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmSPR_VAL_OPR.FTS, FrmSPR_VAL_OPR.FTSColumnsCount, "SPR_ID") + 0 _
                )
            End If
        End If

        Return CurSPR_VAL_OPR_ID
        'end function GetCurSPR_VAL_OPR_ID() As integer
    End Function

    ''' <summary>
    ''' NPP of the current FrmSPR_VAL_OPR row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurSPR_VAL_OPR_NPP() As Integer
        'GetCurSPR_VAL_OPR_NPP - Возвращает НОМЕР ПО ПОРЯДКУ ВИДА расчетного платежного основания.
        '                      (функция используется при переходе на другие, зависимые 
        '                       информационные таблицы).
        '                      Возвращает 0, если невозможно определить НОМЕР ПО ПОРЯДКУ текущего Справочника Особых Операций
        Dim CurSPR_VAL_OPR_NPP As Integer = 0

        If FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List _
        Or FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List_choose Then
            If FrmSPR_VAL_OPR.FGrid.CurrentRowIndex >= 0 And FrmSPR_VAL_OPR.intFGridRowCount > 0 Then
                CurSPR_VAL_OPR_NPP = FrmSPR_VAL_OPR.FGrid.Item( _
                FrmSPR_VAL_OPR.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmSPR_VAL_OPR.FTS, FrmSPR_VAL_OPR.FTSColumnsCount, "NPP") + 0 _
                )
            End If
        End If

        Return CurSPR_VAL_OPR_NPP
        'end function GetCurSPR_VAL_OPR_NPP() As integer
    End Function

    ''' <summary>
    ''' VO_ID of the current FrmSPR_VAL_OPR row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurSPR_VAL_OPR_VO_ID() As Integer
        'GetCurSPR_VAL_OPR_VO_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) ИСТОЧНИКа ОСОБЫХ ОПЕРАЦИЙ
        '                        (функция используется при переходе на другие, зависимые 
        '                         информационные таблицы).
        '                        Возвращает 0, если невозможно определить код текущего ИСТОЧНИКа ОСОБЫХ ОПЕРАЦИЙ
        Dim CurSPR_VAL_OPR_VO_ID As Integer = 0

        If FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List _
        Or FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List_choose Then
            If FrmSPR_VAL_OPR.FGrid.CurrentRowIndex >= 0 And FrmSPR_VAL_OPR.intFGridRowCount > 0 Then
                CurSPR_VAL_OPR_VO_ID = FrmSPR_VAL_OPR.FGrid.Item( _
                FrmSPR_VAL_OPR.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmSPR_VAL_OPR.FTS, FrmSPR_VAL_OPR.FTSColumnsCount, "VO_ID") + 0 _
                )
            End If
        End If

        Return CurSPR_VAL_OPR_VO_ID
        'end function GetCurSPR_VAL_OPR_VO_ID() As integer
    End Function

    ''' <summary>
    ''' Reads FrmSPR_CONFIRM's ID combo. Blank text or a wrong state gives 0; non-numeric text
    ''' throws.
    ''' </summary>
    Public Function GetCurSPR_CONFIRM_ID_From_Cmb() As Integer
        'GetCurSPR_CONFIRM_ID_From_Cmb - Возвращает _ИДЕНТИФИКАТОР_ (КОД) Справочника для платежного основания  
        '                                из Комбобокса !!!
        Dim mySPR_IN_PART_BANK_ID As Integer = 0

        If FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List _
        Or FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List_choose Then
            If FrmSPR_CONFIRM.FCombobox_ID.Text.Trim.Length > 0 Then
                mySPR_IN_PART_BANK_ID = CInt(FrmSPR_CONFIRM.FCombobox_ID.Text.Trim)
            End If
        End If

        Return mySPR_IN_PART_BANK_ID
        'end function GetCurSPR_CONFIRM_ID_From_Cmb() As integer
    End Function

    ''' <summary>
    ''' Unlike the grid version, this returns "" rather than "0" when nothing can be read or the
    ''' value is DBNull. Callers that compare with "0" must handle both.
    ''' </summary>
    Public Function GetCurSPR_VAL_OPR_PRIZ_138_From_Cmb() As String
        ' Возвращает значение сплошной регистрации из Текущей записи Комбобокса Особых Операций
        GetCurSPR_VAL_OPR_PRIZ_138_From_Cmb = ""

        ' The code maps combo item i to table row i - 1. Example: SelectedIndex 3 reads row 2 of
        ' DS_SPR.Tables(0). With SelectedIndex 0 the row index is -1 and Rows() throws. AndAlso
        ' keeps that read from running while the ID text is blank or the form is in another state.
        If (FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List _
            Or FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List_choose _
           ) _
        AndAlso FrmSPR_VAL_OPR.FCombobox_ID.Text.Trim.Length > 0 _
            AndAlso Not IsDBNull(FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("PRIZ_138")) _
        Then
            GetCurSPR_VAL_OPR_PRIZ_138_From_Cmb = FrmSPR_VAL_OPR.DS_SPR.Tables(0).Rows(FrmSPR_VAL_OPR.FCombobox.SelectedIndex - 1).Item("PRIZ_138")
        End If

    End Function

    ''' <summary>
    ''' The default here is the string "0", not "".
    ''' </summary>
    Public Function GetCurSPR_VAL_OPR_PRIZ_138() As String
        'GetCurSPR_VAL_OPR_PRIZ_138 - Возвращает сплошную регистрацию Справочника Особых Операций
        '                       (функция используется при переходе на другие, зависимые 
        '                       информационные таблицы).
        '                       Возвращает "0", если невозможно определить код сплошной регистрации 
        '                       из текущего Справочника Особых Операций
        Dim CurSPR_VAL_OPR_PRIZ_138 As String = "0"

        If FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List _
        Or FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List_choose Then
            If FrmSPR_VAL_OPR.FGrid.CurrentRowIndex >= 0 And FrmSPR_VAL_OPR.intFGridRowCount > 0 Then
                CurSPR_VAL_OPR_PRIZ_138 = FrmSPR_VAL_OPR.FGrid.Item( _
                FrmSPR_VAL_OPR.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmSPR_VAL_OPR.FTS, FrmSPR_VAL_OPR.FTSColumnsCount, "PRIZ_138") + 0 _
                )
            End If
        End If

        Return CurSPR_VAL_OPR_PRIZ_138
        'end function GetCurSPR_VAL_OPR_PRIZ_138() As integer
    End Function

    ''' <summary>
    ''' Same rules as GetCurSPR_VAL_OPR_PRIZ_138_From_Cmb: combo item i reads table row i - 1, and
    ''' "" comes back when nothing can be read or the value is DBNull.
    ''' </summary>
    Public Function GetCurSPR_CONFIRM_PRIZ_138_From_Cmb() As String
        ' Возвращает значение сплошной регистрации из Текущей записи Комбобокса платежного основания 
        GetCurSPR_CONFIRM_PRIZ_138_From_Cmb = ""

        ' SelectedIndex 0 gives row index -1, which throws; no handler here catches it.
        If (FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List _
            Or FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List_choose _
           ) _
        AndAlso FrmSPR_CONFIRM.FCombobox_ID.Text.Trim.Length > 0 _
            AndAlso Not IsDBNull(FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows( _
             FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1 _
            ).Item("PRIZ_138")) _
        Then
            GetCurSPR_CONFIRM_PRIZ_138_From_Cmb = FrmSPR_CONFIRM.DS_SPR.Tables(0).Rows( _
             FrmSPR_CONFIRM.FCombobox.SelectedIndex - 1 _
            ).Item("PRIZ_138")
        End If

    End Function

    ''' <summary>
    ''' Returns "0" when the form is outside its list or choose state or has no current row.
    ''' </summary>
    Public Function GetCurSPR_CONFIRM_PRIZ_138() As String
        'GetCurSPR_CONFIRM_PRIZ_138 - Возвращает сплошную регистрацию с Докуменов-основании к СПРАВОЧНикам платежей
        '                       (функция используется при переходе на другие, зависимые 
        '                        информационные таблицы).
        '                        Возвращает "0", если невозможно определить код сплошной регистрации 
        '                        из текущего Справочника платежного основания 
        Dim CurSPR_CONFIRM_PRIZ_138 As String = "0"

        If FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List _
        Or FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List_choose Then
            If FrmSPR_CONFIRM.FGrid.CurrentRowIndex >= 0 Then
                CurSPR_CONFIRM_PRIZ_138 = FrmSPR_CONFIRM.FGrid.Item( _
                FrmSPR_CONFIRM.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, "PRIZ_138") + 0 _
                )
            End If
        End If

        Return CurSPR_CONFIRM_PRIZ_138
        'end function GetCurSPR_CONFIRM_PRIZ_138() As integer
    End Function

    ''' <summary>
    ''' PRIZ_138 of the current FrmListPS row, as a string; "0" when it cannot be read.
    ''' </summary>
    Public Function GetCurPS_PRIZ_138() As String
        'GetCurPS_PRIZ_138 - Возвращает сплошную регистрацию ПС из списочной формы ПС
        '                       (функция используется при переходе на другие, зависимые 
        '                        информационные таблицы).
        '                        Возвращает "0", если невозможно определить код сплошной регистрации 
        '                        из текущего Справочника платежного основания 
        Dim CurPS_PRIZ_138 As String = "0"

        If FrmListPS.intStateFrm = FrmListPS.StForm_List _
        Or FrmListPS.intStateFrm = FrmListPS.StForm_List_choose Then
            If FrmListPS.FGrid.CurrentRowIndex >= 0 Then
                CurPS_PRIZ_138 = FrmListPS.FGrid.Item( _
                FrmListPS.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmListPS.FTS, FrmListPS.FTSColumnsCount, "PRIZ_138") + 0 _
                )
            End If
        End If

        Return CurPS_PRIZ_138
        'end function GetCurPS_PRIZ_138() As integer
    End Function

    ''' <summary>
    ''' PS_ID of the current FrmSPR_CONFIRM row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurSPR_CONFIRM_PS_ID() As Integer
        'GetCurSPR_CONFIRM_PS_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) ПС, ссылающейся на платежные основания
        '                        (функция используется при переходе на другие, зависимые 
        '                        информационные таблицы).
        '                        Возвращает 0, если невозможно определить код текущей ПС, на которую ссылается текущий Справочник платежных оснований
        Dim CurSPR_CONFIRM_PS_ID As Integer = 0

        If FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List _
        Or FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List_choose Then
            If FrmSPR_CONFIRM.FGrid.CurrentRowIndex >= 0 Then
                CurSPR_CONFIRM_PS_ID = FrmSPR_CONFIRM.FGrid.Item( _
                FrmSPR_CONFIRM.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, "PS_ID") + 0 _
                )
            End If
        End If

        Return CurSPR_CONFIRM_PS_ID

    End Function

    ''' <summary>
    ''' Returns 0 when FTS is Nothing, and swallows any read failure, so 0 may also mean the value
    ''' could not be read.
    ''' </summary>
    Public Function GetCurSPR_CONFIRM_PD_ID() As Integer
        'GetCurSPR_CONFIRM_PD_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) ПД, являющегося основанием для создания Справочникаа платежных оснований
        '                          (функция используется при переходе на другие, зависимые 
        '                           информационные таблицы).
        '                          Возвращает 0, если невозможно определить код текущего ПД, на которое ссылается текущий Справочник платежных оснований
        Dim CurSPR_CONFIRM_PD_ID As Integer = 0

        If FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List _
        Or FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List_choose Then
            Try
                If FrmSPR_CONFIRM.FGrid.CurrentRowIndex >= 0 And Not FrmSPR_CONFIRM.FTS Is Nothing Then
                    CurSPR_CONFIRM_PD_ID = FrmSPR_CONFIRM.FGrid.Item( _
                    FrmSPR_CONFIRM.FGrid.CurrentRowIndex _
                    , TSGrids.GetColNumberByName(FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, "PD_ID") + 0 _
                    )
                End If
            Catch ex As Exception
            End Try
        End If

        Return CurSPR_CONFIRM_PD_ID
        'end function GetCurSPR_CONFIRM_PD_ID() As integer
    End Function

    ''' <summary>
    ''' SPR_ID of the current FrmSPR_CONFIRM row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurSPR_CONFIRM_ID() As Integer
        'GetCurSPR_CONFIRM_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущего Справочника платежных оснований
        '                       (функция используется при переходе на другие, зависимые 
        '                        информационные таблицы).
        '                       Возвращает 0, если невозможно определить код текущего Справочника платежных оснований
        Dim CurSPR_CONFIRM_ID As Integer = 0

        If FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List _
        Or FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List_choose Then
            If FrmSPR_CONFIRM.FGrid.CurrentRowIndex >= 0 Then
                CurSPR_CONFIRM_ID = FrmSPR_CONFIRM.FGrid.Item( _
                FrmSPR_CONFIRM.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, "SPR_ID") + 0 _
                )
            End If
        End If

        Return CurSPR_CONFIRM_ID
        'end function GetCurSPR_CONFIRM_ID() As integer
    End Function


    ''' <summary>
    ''' SPR_ID may be DBNull for a payment document not built from a basis record; that case returns
    ''' 0 instead of failing the conversion.
    ''' </summary>
    Public Function GetCurPD_SPR_ID() As Integer
        'GetCurPD_SPR_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) Справочника для платежного основания,
        '                   на основании которого создан ПД
        '                  (функция используется при переходе на другие, зависимые 
        '                   информационные таблицы).
        '                  При отсутствии на основании какого Справочника для платежного основания создан ПД
        '                  возвращает 0, если невозможно определить код текущего Справочника 
        '                  для платежного основания
        Dim CurPD_SPR_ID As Integer = 0

        If FrmPD.intStateFrm = FrmPD.StForm_List _
        Or FrmPD.intStateFrm = FrmPD.StForm_List_choose Then
            If FrmPD.FGrid.CurrentRowIndex >= 0 Then
                If Not IsDBNull(FrmPD.FGrid.Item( _
                (FrmPD.FGrid.CurrentRowIndex) _
                , TSGrids.GetColNumberByName(FrmPD.FTS, FrmPD.FTSColumnsCount, "SPR_ID") + 0 _
                ) _
                ) Then
                    CurPD_SPR_ID = FrmPD.FGrid.Item( _
                    (FrmPD.FGrid.CurrentRowIndex) _
                    , TSGrids.GetColNumberByName(FrmPD.FTS, FrmPD.FTSColumnsCount, "SPR_ID") + 0 _
                    )
                End If
            End If
        End If

        Return CurPD_SPR_ID
        'end function GetCurPD_SPR_ID() As integer
    End Function

    ''' <summary>
    ''' PS_ID of the current FrmPD row. Unlike SPR_ID there is no DBNull test, so a DBNull cell
    ''' throws.
    ''' </summary>
    Public Function GetCurPD_PS_ID() As Integer
        'GetCurPD_PS_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) ПС, являющейся владельцем ПД
        '                 (функция используется при переходе на другие, зависимые 
        '                  информационные таблицы).
        '                 Возвращает 0, если невозможно определить код текущей ПС, на которое ссылается текущий ПД
        Dim CurPD_PS_ID As Integer = 0

        If FrmPD.intStateFrm = FrmPD.StForm_List _
        Or FrmPD.intStateFrm = FrmPD.StForm_List_choose Then
            If FrmPD.FGrid.CurrentRowIndex >= 0 Then
                CurPD_PS_ID = FrmPD.FGrid.Item( _
                (FrmPD.FGrid.CurrentRowIndex) _
                , TSGrids.GetColNumberByName(FrmPD.FTS, FrmPD.FTSColumnsCount, "PS_ID") + 0 _
                )
            End If
        End If

        Return CurPD_PS_ID
        'end function GetCurPD_PS_ID() As integer
    End Function

    ''' <summary>
    ''' NPP of the current FrmSPR_CONFIRM row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurSPR_CONFIRM_NPP() As Integer
        'GetCurSPR_CONFIRM_NPP - Возвращает НОМЕР ПО ПОРЯДКУ текущего ДОКУМЕНТа-ОСНОВАНИЯ к СПРАВОЧНикам платежей.
        '                       (функция используется при переходе на другие, зависимые 
        '                        информационные таблицы).
        '                       Возвращает 0, если невозможно определить код текущего Справочника платежных оснований
        Dim CurSPR_CONFIRM_NPP As Integer = 0

        If FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List _
        Or FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List_choose Then
            If FrmSPR_CONFIRM.FGrid.CurrentRowIndex >= 0 Then
                CurSPR_CONFIRM_NPP = FrmSPR_CONFIRM.FGrid.Item( _
                FrmSPR_CONFIRM.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, "NPP") + 0 _
                )
            End If
        End If

        Return CurSPR_CONFIRM_NPP
        'end function GetCurSPR_CONFIRM_NPP() As integer
    End Function


    ''' <summary>
    ''' Reads FrmSPR_RUB's ID combo. Blank text or a wrong state gives 0; non-numeric text throws.
    ''' </summary>
    Public Function GetCurSPR_RUB_ID_From_Cmb() As Integer
        'GetCurSPR_RUB_ID_From_Cmb - Возвращает _ИДЕНТИФИКАТОР_ (КОД) Справочника СУБСЧЕТОВ 
        '                           из Комбобокса !!!
        Dim mySPR_RUB_ID As Integer = 0

        If FrmSPR_RUB.intStateFrm = FrmSPR_RUB.StForm_List _
        Or FrmSPR_RUB.intStateFrm = FrmSPR_RUB.StForm_List_choose Then
            If FrmSPR_RUB.FCombobox_ID.Text.Trim.Length > 0 Then
                mySPR_RUB_ID = CInt(FrmSPR_RUB.FCombobox_ID.Text.Trim)
            End If
        End If

        Return mySPR_RUB_ID
        'end function GetCurSPR_RUB_ID_From_Cmb() As integer
    End Function

    ''' <summary>
    ''' SPR_ID of the current FrmSPR_RUB row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurSPR_RUB_ID() As Integer
        'GetCurSPR_RUB_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) Справочника СУБСЧЕТОВ
        '                   (функция используется при переходе на другие, зависимые 
        '                    информационные таблицы).
        '                   Возвращает 0, если невозможно определить код текущего Справочника СУБСЧЕТОВ
        Dim CurSPR_RUB_ID As Integer = 0

        If FrmSPR_RUB.intStateFrm = FrmSPR_RUB.StForm_List _
        Or FrmSPR_RUB.intStateFrm = FrmSPR_RUB.StForm_List_choose Then
            If FrmSPR_RUB.FGrid.CurrentRowIndex >= 0 And FrmSPR_RUB.intFGridRowCount > 0 Then
                CurSPR_RUB_ID = FrmSPR_RUB.FGrid.Item( _
                FrmSPR_RUB.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmSPR_RUB.FTS, FrmSPR_RUB.FTSColumnsCount, "SPR_ID") + 0 _
                )
            End If
        End If

        Return CurSPR_RUB_ID
        'end function GetCurSPR_RUB_ID() As integer
    End Function

    ''' <summary>
    ''' NPP of the current FrmSPR_RUB row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurSPR_RUB_NPP() As Integer
        'GetCurSPR_RUB_NPP - Возвращает НОМЕР ПО ПОРЯДКУ из Справочника СУБСЧЕТов
        '                   (функция используется при переходе на другие, зависимые 
        '                    информационные таблицы).
        '                   Возвращает 0, если невозможно определить номер по порядку 
        '                   из текущего Справочника СУБСЧЕТов
        Dim CurSPR_RUB_NPP As Integer = 0

        If FrmSPR_RUB.intStateFrm = FrmSPR_RUB.StForm_List _
        Or FrmSPR_RUB.intStateFrm = FrmSPR_RUB.StForm_List_choose Then
            If FrmSPR_RUB.FGrid.CurrentRowIndex >= 0 And FrmSPR_RUB.intFGridRowCount > 0 Then
                CurSPR_RUB_NPP = FrmSPR_RUB.FGrid.Item( _
                FrmSPR_RUB.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmSPR_RUB.FTS, FrmSPR_RUB.FTSColumnsCount, "NPP") + 0 _
                )
            End If
        End If

        Return CurSPR_RUB_NPP
        'end function GetCurSPR_RUB_NPP() As integer
    End Function

    ''' <summary>
    ''' Reads FrmDOGOVOR's ID combo. Blank text or a wrong state gives 0; non-numeric text throws.
    ''' </summary>
    Public Function GetCurDOGOVOR_ID_From_Cmb() As Integer
        'GetCurDOGOVOR_ID_From_Cmb - Возвращает _ИДЕНТИФИКАТОР_ (КОД) Договора!!! 
        '                            из Комбобокса 
        Dim myDOG_ID As Integer = 0

        If FrmDOGOVOR.intStateFrm = FrmDOGOVOR.StForm_List _
        Or FrmDOGOVOR.intStateFrm = FrmDOGOVOR.StForm_List_choose Then
            If FrmDOGOVOR.FCombobox_ID.Text.Trim.Length > 0 Then
                myDOG_ID = CInt(FrmDOGOVOR.FCombobox_ID.Text.Trim)
            End If
        End If

        Return myDOG_ID
        'end function GetCurDOGOVOR_ID_From_Cmb() As integer
    End Function

    ''' <summary>
    ''' DOG_ID of the current FrmDOGOVOR row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurDOGOVOR_ID() As Integer
        'GetCurDOGOVOR_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) Договора!!!
        '                   (функция используется при переходе на другие, зависимые 
        '                   информационные таблицы).
        '                   Возвращает 0, если невозможно определить код текущего Договора
        Dim CurDOGOVOR_ID As Integer = 0

        If FrmDOGOVOR.intStateFrm = FrmDOGOVOR.StForm_List _
        Or FrmDOGOVOR.intStateFrm = FrmDOGOVOR.StForm_List_choose Then
            If FrmDOGOVOR.FGrid.CurrentRowIndex >= 0 And FrmDOGOVOR.intFGridRowCount > 0 Then
                CurDOGOVOR_ID = FrmDOGOVOR.FGrid.Item( _
                FrmDOGOVOR.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmDOGOVOR.FTS, FrmDOGOVOR.FTSColumnsCount, "DOG_ID") + 0 _
                )
            End If
        End If

        Return CurDOGOVOR_ID
        'end function GetCurDOGOVOR_ID() As integer
    End Function

    ''' <summary>
    ''' DOG_NPP of the current FrmDOGOVOR row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurDOGOVOR_NPP() As Integer
        'GetCurDOGOVOR_NPP - Возвращает НОМЕР ПО ПОРЯДКУ из Договора!!!
        '                   (функция используется при переходе на другие, зависимые 
        '                   информационные таблицы).
        '                   Возвращает 0, если невозможно определить номер по порядку текущего Договора
        Dim CurDOGOVOR_NPP As Integer = 0

        If FrmDOGOVOR.intStateFrm = FrmDOGOVOR.StForm_List _
        Or FrmDOGOVOR.intStateFrm = FrmDOGOVOR.StForm_List_choose Then
            If FrmDOGOVOR.FGrid.CurrentRowIndex >= 0 And FrmDOGOVOR.intFGridRowCount > 0 Then
                CurDOGOVOR_NPP = FrmDOGOVOR.FGrid.Item( _
                FrmDOGOVOR.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmDOGOVOR.FTS, FrmDOGOVOR.FTSColumnsCount, "DOG_NPP") + 0 _
                )
            End If
        End If

        Return CurDOGOVOR_NPP
        'end function GetCurDOGOVOR_NPP() As integer
    End Function

    ''' <summary>
    ''' OB_ID of the current FrmOBESPECH row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurOBESPECH_ID() As Integer
        'GetCurOBESPECH_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущего  ОБЕСПЕЧЕНИЯ.
        '                 (функция используется при переходе на другие, зависимые 
        '                  информационные таблицы).
        '                 Возвращает 0, если невозможно определить код текущего ОБЕСПЕЧЕНИЯ
        Dim CurOBESPECH_ID As Integer = 0

        If FrmOBESPECH.intStateFrm = FrmOBESPECH.StForm_List _
        Or FrmOBESPECH.intStateFrm = FrmOBESPECH.StForm_List_choose Then
            If FrmOBESPECH.FGrid.CurrentRowIndex >= 0 And FrmOBESPECH.intFGridRowCount > 0 Then
                CurOBESPECH_ID = FrmOBESPECH.FGrid.Item( _
                FrmOBESPECH.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmOBESPECH.FTS, FrmOBESPECH.FTSColumnsCount, "OB_ID") + 0 _
                )
            End If
        End If

        Return CurOBESPECH_ID
        'end function GetCurOBESPECH_ID() As integer
    End Function

    ''' <summary>
    ''' PS_ID of the current FrmOBESPECH row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurOBESPECH_PS_ID() As Integer
        'GetCurOBESPECH_PS_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущей ПС, на основании которой формируется ОБЕСПЕЧЕНИЕ.
        '                       (функция используется при переходе на другие, зависимые 
        '                        информационные таблицы).
        '                       Возвращает 0, если невозможно определить код текущей ПС
        Dim CurOBESPECH_PS_ID As Integer = 0

        If FrmOBESPECH.intStateFrm = FrmOBESPECH.StForm_List _
        Or FrmOBESPECH.intStateFrm = FrmOBESPECH.StForm_List_choose Then
            If FrmOBESPECH.FGrid.CurrentRowIndex >= 0 And FrmOBESPECH.intFGridRowCount > 0 Then
                CurOBESPECH_PS_ID = FrmOBESPECH.FGrid.Item( _
                FrmOBESPECH.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmOBESPECH.FTS, FrmOBESPECH.FTSColumnsCount, "PS_ID") + 0 _
                )
            End If
        End If

        Return CurOBESPECH_PS_ID
        'end function GetCurOBESPECH_PS_ID() As integer
    End Function

    ''' <summary>
    ''' KR_ID of the current FrmKREDIT row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurKREDIT_ID() As Integer
        'GetCurKREDIT_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущей записи КРЕДИТА.
        '                 (функция используется при переходе на другие, зависимые 
        '                  информационные таблицы).
        '                 Возвращает 0, если невозможно определить код текущей записи КРЕДИТА
        Dim CurKREDIT_ID As Integer = 0

        If FrmKREDIT.intStateFrm = FrmKREDIT.StForm_List _
        Or FrmKREDIT.intStateFrm = FrmKREDIT.StForm_List_choose Then
            If FrmKREDIT.FGrid.CurrentRowIndex >= 0 And FrmKREDIT.intFGridRowCount > 0 Then
                CurKREDIT_ID = FrmKREDIT.FGrid.Item( _
                FrmKREDIT.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmKREDIT.FTS, FrmKREDIT.FTSColumnsCount, "KR_ID") + 0 _
                )
            End If
        End If

        Return CurKREDIT_ID
        'end function GetCurKREDIT_ID() As integer
    End Function

    ''' <summary>
    ''' PS_ID of the current FrmKREDIT row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurKREDIT_PS_ID() As Integer
        'GetCurKREDIT_PS_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущей ПС, на основании которой формируется КРЕДИТ.
        '                       (функция используется при переходе на другие, зависимые 
        '                        информационные таблицы).
        '                       Возвращает 0, если невозможно определить код текущей ПС
        Dim CurKREDIT_PS_ID As Integer = 0

        If FrmKREDIT.intStateFrm = FrmKREDIT.StForm_List _
        Or FrmKREDIT.intStateFrm = FrmKREDIT.StForm_List_choose Then
            If FrmKREDIT.FGrid.CurrentRowIndex >= 0 And FrmKREDIT.intFGridRowCount > 0 Then
                CurKREDIT_PS_ID = FrmKREDIT.FGrid.Item( _
                FrmKREDIT.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmKREDIT.FTS, FrmKREDIT.FTSColumnsCount, "PS_ID") + 0 _
                )
            End If
        End If

        Return CurKREDIT_PS_ID
        'end function GetCurKREDIT_PS_ID() As integer
    End Function

    ''' <summary>
    ''' IS_ID of the current FrmISPOLNEN row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurISPOLNEN_ID() As Integer
        'GetCurISPOLNEN_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущей записи КАССОВОГО ИСПОЛНЕНИЯ.
        '                 (функция используется при переходе на другие, зависимые 
        '                  информационные таблицы).
        '                 Возвращает 0, если невозможно определить код текущей записи КАССОВОГО ИСПОЛНЕНИЯ
        Dim CurISPOLNEN_ID As Integer = 0

        If FrmISPOLNEN.intStateFrm = FrmISPOLNEN.StForm_List _
        Or FrmISPOLNEN.intStateFrm = FrmISPOLNEN.StForm_List_choose Then
            If FrmISPOLNEN.FGrid.CurrentRowIndex >= 0 And FrmISPOLNEN.intFGridRowCount > 0 Then
                CurISPOLNEN_ID = FrmISPOLNEN.FGrid.Item( _
                 FrmISPOLNEN.FGrid.CurrentRowIndex _
                 , TSGrids.GetColNumberByName(FrmISPOLNEN.FTS, FrmISPOLNEN.FTSColumnsCount, "IS_ID") + 0 _
                )
            End If
        End If

        Return CurISPOLNEN_ID
        'end function GetCurISPOLNEN_ID() As integer
    End Function

    ''' <summary>
    ''' PS_ID of the current FrmISPOLNEN row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurISPOLNEN_PS_ID() As Integer
        'GetCurISPOLNEN_PS_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущей ПС, на основании которой формируется КАССОВОЕ ИСПОЛНЕНИЕ.
        '                       (функция используется при переходе на другие, зависимые 
        '                        информационные таблицы).
        '                       Возвращает 0, если невозможно определить код текущей ПС
        Dim CurISPOLNEN_PS_ID As Integer = 0

        If FrmISPOLNEN.intStateFrm = FrmISPOLNEN.StForm_List _
        Or FrmISPOLNEN.intStateFrm = FrmISPOLNEN.StForm_List_choose Then
            If FrmISPOLNEN.FGrid.CurrentRowIndex >= 0 And FrmISPOLNEN.intFGridRowCount > 0 Then
                CurISPOLNEN_PS_ID = FrmISPOLNEN.FGrid.Item( _
                FrmISPOLNEN.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmISPOLNEN.FTS, FrmISPOLNEN.FTSColumnsCount, "PS_ID") + 0 _
                )
            End If
        End If

        Return CurISPOLNEN_PS_ID
        'end function GetCurISPOLNEN_PS_ID() As integer
    End Function

    ''' <summary>
    ''' IN_PART_BANK_ID of the current FrmIn_Part_Banks row; 0 when it cannot be read.
    ''' </summary>
    Public Function GetCurIN_PART_BANK_ID() As Integer
        'GetCurIN_PART_BANK_ID - Возвращает _ИДЕНТИФИКАТОР_ (КОД) текущего примечаний к перечислениям.
        '                   (функция используется при переходе на другие, зависимые 
        '                    информационные таблицы).
        '                   Возвращает 0, если невозможно определить код текущего примечания к перечислениям.
        Dim CurIN_PART_BANK_ID As Integer = 0

        If FrmIn_Part_Banks.intStateFrm = FrmIn_Part_Banks.StForm_List _
        Or FrmIn_Part_Banks.intStateFrm = FrmIn_Part_Banks.StForm_List_choose Then
            ' A partner without banks leaves row 0 current on an empty grid (Mono): no bank then.
            If FrmIn_Part_Banks.FGrid.CurrentRowIndex >= 0 And FrmIn_Part_Banks.intFGridRowCount > 0 Then
                CurIN_PART_BANK_ID = FrmIn_Part_Banks.FGrid.Item( _
                FrmIn_Part_Banks.FGrid.CurrentRowIndex _
                , TSGrids.GetColNumberByName(FrmIn_Part_Banks.FTS, FrmIn_Part_Banks.FTSColumnsCount, "IN_PART_BANK_ID") + 0 _
                )
            End If
        End If

        Return CurIN_PART_BANK_ID
        'end function GetCurIN_PART_BANK_ID() As integer
    End Function

    ''' <summary>
    ''' A shown read-only list takes no new row: Mono's DataGrid would edit one in an empty list when it gets the
    ''' focus; nor does an empty one take Tab (NoTabInEmptyList, attached once however often the list loads). Each
    ''' PositionInGrid variant calls this once its list has loaded.
    ''' </summary>
    Private Sub NoNewRowInShownList(ByVal pStateFrm As Integer, ByVal pFGrid As Windows.Forms.DataGrid)
        If pStateFrm = FrmScheta.StForm_List Or pStateFrm = FrmScheta.StForm_List_choose Then
            CType(CType(pFGrid.BindingContext(pFGrid.DataSource, pFGrid.DataMember), CurrencyManager).List, DataView).AllowNew = False
            RemoveHandler pFGrid.PreviewKeyDown, AddressOf NoTabInEmptyList
            AddHandler pFGrid.PreviewKeyDown, AddressOf NoTabInEmptyList
        End If
    End Sub

    ''' <summary>
    ''' On Tab (or Shift+Tab) Mono's DataGrid moves to another column of an empty list too and fails there, before
    ''' any handler of the program: in an empty list the grid takes the key as its own input and leaves it unused.
    ''' </summary>
    Private Sub NoTabInEmptyList(ByVal sender As Object, ByVal e As Windows.Forms.PreviewKeyDownEventArgs)
        Dim grid As Windows.Forms.DataGrid = CType(sender, Windows.Forms.DataGrid)
        e.IsInputKey = e.KeyCode = Keys.Tab AndAlso grid.BindingContext(grid.DataSource, grid.DataMember).Count = 0
    End Sub

    ''' <summary>
    ''' Moves the grid's current row to the record whose pColumnName value equals pID, then selects
    ''' it. Runs only when pStateFrm equals one of the list-state constants held by FrmScheta and
    ''' the grid has rows. pID 0, or a key that is not found, puts the cursor on the first row.
    ''' Errors such as a DBNull key cell reaching CInt are reported, and the cursor stays wherever
    ''' it got to.
    ''' </summary>
    Public Sub PositionInGrid(ByVal pFrm As String, ByVal pStateFrm As Integer _
    , ByRef pFGrid As Windows.Forms.DataGrid, ByVal pFGridRowCount As Integer _
    , ByRef pFTS As Windows.Forms.DataGridTableStyle, ByRef pFTSColumnsCount As Integer _
    , ByVal pColumnName As String, ByVal pID As Integer)
        ' Процедура ПОЗИЦИОНИРОВАНИЯ в списочной форме
        ' pFrm - Тип формы, к которой применяется процедура
        ' pStateFrm - Состояние формы, на которой расположен грид, к которой применяется процедура
        ' pFGrid - Грид, на котором позиционируемся
        ' pFGridRowCount - Строк в гриде, на котором позиционируемся
        ' pFTS - Стиль грида, на котором позиционируемся
        ' pFTSColumnsCount - Количество колонок в стиле грида, на котором позиционируемся
        ' pColumnName - Название поля грида, на который производится поиск позиционирования
        ' pID - ИД для позиционирования

        Dim FoundSameID As Boolean = False
        Dim i As Integer

        Try
            NoNewRowInShownList(pStateFrm, pFGrid)
            If (pStateFrm = FrmScheta.StForm_List Or pStateFrm = FrmScheta.StForm_List_choose) _
            AndAlso pFGridRowCount > 0 _
            Then
                ' If the current row already has the key, the sub leaves at once, keeping both the
                ' current row and any other selected rows.
                If CInt(pFGrid.Item( _
                         pFGrid.CurrentRowIndex _
                         , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName.Trim) + 0 _
                        )) = pID Then
                    Exit Sub
                End If

                If pID = 0 Then
                    pFGrid.CurrentRowIndex = 0
                Else
                    ' Every row is unselected during the scan, and the loop does not stop at a
                    ' hit, so with duplicate keys the last matching row becomes current. Example:
                    ' keys 5, 7, 5 with pID 5 end on row 2.
                    For i = 0 To pFGridRowCount - 1
                        pFGrid.UnSelect(i)

                        If CInt(pFGrid.Item( _
                         i _
                         , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName.Trim) + 0 _
                        )) = pID Then
                            pFGrid.CurrentRowIndex = i
                            FoundSameID = True
                        End If
                    Next i

                    ' A missing key moves the cursor to the first row rather than keeping the old
                    ' one.
                    If Not FoundSameID Then
                        pFGrid.CurrentRowIndex = 0
                    End If
                End If

                ' Only the final current row is selected again. With pID 0 the scan is skipped, so
                ' earlier selections are not cleared.
                pFGrid.Select(pFGrid.CurrentRowIndex)
            End If
        Catch ex As Exception
            ' This message carries the full exception text including the stack trace; the three-
            ' and four-key versions show only the message.
            MsgError("Ошибка при поиске и смене текущей записи в списочной форме " _
            & pFrm.ToString.Trim & " (refresh.PositionInGrid)." & vbCrLf _
            & ex.ToString, "Ошибка")
        End Try

    End Sub

    ''' <summary>
    ''' Moves a pair of parallel combos to the entry whose ID text equals pID. pFCmb_ID holds the
    ''' keys and pFCmb the visible texts at the same indices, so an index found in one is applied to
    ''' the other. Runs only in FrmSPR_CONFIRM's list or choose state and only when the ID combo has
    ''' items.
    ''' </summary>
    Public Sub PositionInCmb(pFrm As String, pStateFrm As Integer, ByRef pFCmb As Windows.Forms.ComboBox, ByRef pFCmb_ID As Windows.Forms.ComboBox, pID As Integer)

        Try
            If (pStateFrm = FrmSPR_CONFIRM.StForm_List Or pStateFrm = FrmSPR_CONFIRM.StForm_List_choose) _
        AndAlso pFCmb_ID.Items.Count > 0 _
        Then
                ' Already on the wanted ID: nothing is touched, so no selection-change events
                ' fire.
                If pFCmb_ID.Text.Trim = pID.ToString Then
                    Exit Sub
                End If

                ' FindStringExact matches the whole text, ignoring case, and returns -1 when
                ' absent; a missing ID falls back to index 0. Example: IDs "10", "25", "31" with
                ' pID 25 put both combos on index 1.
                If pFCmb_ID.FindStringExact(pID.ToString) >= 0 Then
                    pFCmb.SelectedIndex = pFCmb_ID.FindStringExact(pID.ToString)
                Else
                    pFCmb.SelectedIndex = 0
                End If

                ' The visible combo is set first and the ID combo is copied from it, so both end
                ' on the same index even after the fallback to 0.
                pFCmb_ID.SelectedIndex = pFCmb.SelectedIndex
            End If
        Catch ex As Exception
            MsgError("Ошибка при поиске и смене текущей записи в выпадающем списке списочной формы " _
            & pFrm.ToString.Trim & " (refresh.PositionInCmb)." & vbCrLf _
            & ex.Message.ToString, "Ошибка")
        End Try

        'end sub PositionInCmb(pFrm As String, pStateFrm As Integer, ByRef pFCmb As Windows.Forms.ComboBox, ByRef pFCmb_ID As Windows.Forms.ComboBox, pID As Integer)
    End Sub

    ''' <summary>
    ''' Same as PositionInGrid, but a row must match both keys. If either key is 0 the cursor goes
    ''' to the first row without scanning. The tests are joined with And, not AndAlso, so both cells
    ''' are converted on every row, and a DBNull in either one raises the error message.
    ''' </summary>
    Public Sub PositionInGrid2(ByVal pFrm As String, ByVal pStateFrm As Integer _
    , ByRef pFGrid As Windows.Forms.DataGrid, ByVal pFGridRowCount As Integer _
    , ByRef pFTS As Windows.Forms.DataGridTableStyle, ByRef pFTSColumnsCount As Integer _
    , ByVal pColumnName As String, ByVal pID As Integer _
    , ByVal pColumnName2 As String, ByVal pID2 As Integer)
        ' Процедура ПОЗИЦИОНИРОВАНИЯ в списочной форме (VERSION - 2)
        ' по ДВУМ полям
        ' pFrm - Тип формы, к которой применяется процедура
        ' pStateFrm - Состояние формы, на которой расположен грид, к которой применяется процедура
        ' pFGrid - Грид, на котором позиционируемся
        ' pFGridRowCount - Строк в гриде, на котором позиционируемся
        ' pFTS - Стиль грида, на котором позиционируемся
        ' pFTSColumnsCount - Количество колонок в стиле грида, на котором позиционируемся
        ' pColumnName - Название поля грида, на который производится поиск позиционирования
        ' pID - ИД для позиционирования

        Dim FoundSameID As Boolean = False
        Dim i As Integer

        Try
            NoNewRowInShownList(pStateFrm, pFGrid)
            If (pStateFrm = FrmScheta.StForm_List Or pStateFrm = FrmScheta.StForm_List_choose) _
            AndAlso pFGridRowCount > 0 _
            Then
                If CInt(pFGrid.Item( _
                   pFGrid.CurrentRowIndex _
                   , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName) + 0 _
                  )) = pID _
                  And CInt(pFGrid.Item( _
                   pFGrid.CurrentRowIndex _
                   , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName2) + 0 _
               )) = pID2 _
               Then
                    Exit Sub
                End If

                If pID = 0 Or pID2 = 0 Then
                    pFGrid.CurrentRowIndex = 0
                Else
                    ' As in PositionInGrid, the scan does not stop at a hit, so the last row
                    ' matching both keys wins.
                    For i = 0 To pFGridRowCount - 1
                        pFGrid.UnSelect(i)

                        If CInt(pFGrid.Item( _
                            i _
                            , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName) + 0 _
                            )) = pID _
                 And CInt(pFGrid.Item( _
                            i _
                            , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName2) + 0 _
                        )) = pID2 _
                        Then
                            pFGrid.CurrentRowIndex = i
                            FoundSameID = True
                        End If
                    Next i

                    If Not FoundSameID Then
                        pFGrid.CurrentRowIndex = 0
                    End If
                End If

                pFGrid.Select(pFGrid.CurrentRowIndex)
            End If
        Catch ex As Exception
            MsgError("Ошибка при поиске и смене текущей записи в списочной форме " _
            & pFrm.ToString.Trim & " (refresh.PositionInGrid2)." & vbCrLf _
            & ex.ToString, "Ошибка")
        End Try

        'end sub PositionInGrid2
    End Sub

    ''' <summary>
    ''' Three-key version: all three keys must match, and any zero key sends the cursor to the first
    ''' row.
    ''' </summary>
    Public Sub PositionInGrid3(ByVal pFrm As String, ByVal pStateFrm As Integer _
        , ByRef pFGrid As Windows.Forms.DataGrid, ByVal pFGridRowCount As Integer _
        , ByRef pFTS As Windows.Forms.DataGridTableStyle, ByRef pFTSColumnsCount As Integer _
        , ByVal pColumnName As String, ByVal pID As Integer _
        , ByVal pColumnName2 As String, ByVal pID2 As Integer _
        , ByVal pColumnName3 As String, ByVal pID3 As Integer)
        ' Процедура ПОЗИЦИОНИРОВАНИЯ в списочной форме (VERSION - 2)
        ' по ТРЕМ полям
        ' pFrm - Тип формы, к которой применяется процедура
        ' pStateFrm - Состояние формы, на которой расположен грид, к которой применяется процедура
        ' pFGrid - Грид, на котором позиционируемся
        ' pFGridRowCount - Строк в гриде, на котором позиционируемся
        ' pFTS - Стиль грида, на котором позиционируемся
        ' pFTSColumnsCount - Количество колонок в стиле грида, на котором позиционируемся
        ' pColumnName - Название поля грида, на который производится поиск позиционирования
        ' pID - ИД для позиционирования

        Dim FoundSameID As Boolean = False
        Dim i As Integer

        Try
            NoNewRowInShownList(pStateFrm, pFGrid)
            If (pStateFrm = FrmScheta.StForm_List Or pStateFrm = FrmScheta.StForm_List_choose) _
            AndAlso pFGridRowCount > 0 _
            Then
                If CInt(pFGrid.Item( _
                   pFGrid.CurrentRowIndex _
                   , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName) + 0 _
                  )) = pID _
                  And CInt(pFGrid.Item( _
                   pFGrid.CurrentRowIndex _
                   , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName2) + 0 _
                  )) = pID2 _
                  And CInt(pFGrid.Item( _
                   pFGrid.CurrentRowIndex _
                   , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName3) + 0 _
                  )) = pID3 _
               Then
                    Exit Sub
                End If

                If pID = 0 Or pID2 = 0 Or pID3 = 0 Then
                    pFGrid.CurrentRowIndex = 0
                Else
                    For i = 0 To pFGridRowCount - 1
                        pFGrid.UnSelect(i)

                        If CInt(pFGrid.Item( _
                            i _
                            , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName) + 0 _
                            )) = pID _
                         And CInt(pFGrid.Item( _
                            i _
                            , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName2) + 0 _
                            )) = pID2 _
                        And CInt(pFGrid.Item( _
                            i _
                            , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName3) + 0 _
                        )) = pID3 _
                        Then
                            pFGrid.CurrentRowIndex = i
                            FoundSameID = True
                        End If
                    Next i

                    If Not FoundSameID Then
                        pFGrid.CurrentRowIndex = 0
                    End If
                End If

                pFGrid.Select(pFGrid.CurrentRowIndex)
            End If
        Catch ex As Exception
            MsgError("Ошибка при поиске и смене текущей записи в списочной форме " _
            & pFrm.ToString.Trim & " (refresh.PositionInGrid3)." & vbCrLf _
            & ex.Message.ToString, "Ошибка")
        End Try


    End Sub

    ''' <summary>
    ''' Three-key version whose third key is a string compared with the cell value. An empty pID3
    ''' counts like a zero key and sends the cursor to the first row.
    ''' </summary>
    Public Sub PositionInGrid3_str(ByVal pFrm As String, ByVal pStateFrm As Integer _
        , ByRef pFGrid As Windows.Forms.DataGrid, ByVal pFGridRowCount As Integer _
        , ByRef pFTS As Windows.Forms.DataGridTableStyle, ByRef pFTSColumnsCount As Integer _
        , ByVal pColumnName As String, ByVal pID As Integer _
        , ByVal pColumnName2 As String, ByVal pID2 As Integer _
        , ByVal pColumnName3 As String, ByVal pID3 As String)
        ' Процедура ПОЗИЦИОНИРОВАНИЯ в списочной форме (VERSION - 2)
        ' по ТРЕМ полям С ТРЕТЬИМ СТРОКОВЫМ ЗНАЧЕНИЕМ
        ' pFrm - Тип формы, к которой применяется процедура
        ' pStateFrm - Состояние формы, на которой расположен грид, к которой применяется процедура
        ' pFGrid - Грид, на котором позиционируемся
        ' pFGridRowCount - Строк в гриде, на котором позиционируемся
        ' pFTS - Стиль грида, на котором позиционируемся
        ' pFTSColumnsCount - Количество колонок в стиле грида, на котором позиционируемся
        ' pColumnName - Название поля грида, на который производится поиск позиционирования
        ' pID - ИД для позиционирования

        Dim FoundSameID As Boolean = False
        Dim i As Integer

        Try
            NoNewRowInShownList(pStateFrm, pFGrid)
            If (pStateFrm = FrmScheta.StForm_List Or pStateFrm = FrmScheta.StForm_List_choose) _
            AndAlso pFGridRowCount > 0 _
            Then
                If (CInt(pFGrid.Item( _
                       pFGrid.CurrentRowIndex _
                       , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName) + 0 _
                      )) = pID _
                   And CInt(pFGrid.Item( _
                       pFGrid.CurrentRowIndex _
                       , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName2) + 0 _
                   )) = pID2) _
                   And pFGrid.Item( _
                       pFGrid.CurrentRowIndex _
                       , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName3) + 0 _
                       ) = pID3 _
                    Then
                    Exit Sub
                End If

                If pID = 0 Or pID2 = 0 Or pID3 = "" Then
                    pFGrid.CurrentRowIndex = 0
                Else
                    For i = 0 To pFGridRowCount - 1
                        pFGrid.UnSelect(i)

                        If (CInt(pFGrid.Item( _
                            i _
                            , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName) + 0 _
                            )) = pID _
                         And CInt(pFGrid.Item( _
                            i _
                            , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName2) + 0 _
                            )) = pID2) _
                        And pFGrid.Item( _
                            i _
                            , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName3) + 0 _
                        ) = pID3 _
                        Then
                            pFGrid.CurrentRowIndex = i
                            FoundSameID = True
                        End If
                    Next i

                    If Not FoundSameID Then
                        pFGrid.CurrentRowIndex = 0
                    End If
                End If

                pFGrid.Select(pFGrid.CurrentRowIndex)
            End If
        Catch ex As Exception
            MsgError("Ошибка при поиске и смене текущей записи в списочной форме " _
            & pFrm.ToString.Trim & " (refresh.PositionInGrid3)." & vbCrLf _
            & ex.Message.ToString, "Ошибка")
        End Try

    End Sub


    ''' <summary>
    ''' Four-key version: any zero key sends the cursor to the first row, and the last row matching
    ''' all four keys wins.
    ''' </summary>
    Public Sub PositionInGrid4(ByVal pFrm As String, ByVal pStateFrm As Integer _
    , ByRef pFGrid As Windows.Forms.DataGrid, ByVal pFGridRowCount As Integer _
    , ByRef pFTS As Windows.Forms.DataGridTableStyle, ByRef pFTSColumnsCount As Integer _
    , ByVal pColumnName As String, ByVal pID As Integer _
    , ByVal pColumnName2 As String, ByVal pID2 As Integer _
    , ByVal pColumnName3 As String, ByVal pID3 As Integer _
    , ByVal pColumnName4 As String, ByVal pID4 As Integer)
        ' Процедура ПОЗИЦИОНИРОВАНИЯ в списочной форме (VERSION - 2)
        ' по ЧЕТЫРЕМ полям
        ' pFrm - Тип формы, к которой применяется процедура
        ' pStateFrm - Состояние формы, на которой расположен грид, к которой применяется процедура
        ' pFGrid - Грид, на котором позиционируемся
        ' pFGridRowCount - Строк в гриде, на котором позиционируемся
        ' pFTS - Стиль грида, на котором позиционируемся
        ' pFTSColumnsCount - Количество колонок в стиле грида, на котором позиционируемся
        ' pColumnName - Название поля грида, на который производится поиск позиционирования
        ' pID - ИД для позиционирования

        Dim FoundSameID As Boolean = False
        Dim i As Integer

        Try
            NoNewRowInShownList(pStateFrm, pFGrid)
            If (pStateFrm = FrmScheta.StForm_List Or pStateFrm = FrmScheta.StForm_List_choose) _
            AndAlso pFGridRowCount > 0 _
            Then
                If CInt(pFGrid.Item( _
                   pFGrid.CurrentRowIndex _
                   , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName) + 0 _
                  )) = pID _
                  And CInt(pFGrid.Item( _
                   pFGrid.CurrentRowIndex _
                   , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName2) + 0 _
                  )) = pID2 _
                  And CInt(pFGrid.Item( _
                   pFGrid.CurrentRowIndex _
                   , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName3) + 0 _
                  )) = pID3 _
                  And CInt(pFGrid.Item( _
                   pFGrid.CurrentRowIndex _
                   , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName4) + 0 _
                  )) = pID4 _
               Then
                    Exit Sub
                End If

                If pID = 0 Or pID2 = 0 Or pID3 = 0 Or pID4 = 0 Then
                    pFGrid.CurrentRowIndex = 0
                Else
                    For i = 0 To pFGridRowCount - 1
                        pFGrid.UnSelect(i)

                        If CInt(pFGrid.Item( _
                            i _
                            , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName) + 0 _
                            )) = pID _
                         And CInt(pFGrid.Item( _
                            i _
                            , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName2) + 0 _
                            )) = pID2 _
                        And CInt(pFGrid.Item( _
                            i _
                            , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName3) + 0 _
                        )) = pID3 _
                        And CInt(pFGrid.Item( _
                            i _
                            , TSGrids.GetColNumberByName(pFTS, pFTSColumnsCount, pColumnName4) + 0 _
                        )) = pID4 _
                        Then
                            pFGrid.CurrentRowIndex = i
                            FoundSameID = True
                        End If
                    Next i

                    If Not FoundSameID Then
                        pFGrid.CurrentRowIndex = 0
                    End If
                End If

                pFGrid.Select(pFGrid.CurrentRowIndex)
            End If
        Catch ex As Exception
            MsgError("Ошибка при поиске и смене текущей записи в списочной форме " _
            & pFrm.ToString.Trim & " (refresh.PositionInGrid4)." & vbCrLf _
            & ex.Message.ToString, "Ошибка")
        End Try

    End Sub

    ''' <summary>
    ''' Classifies the current deal passport in FrmListPS by the character at index 19 (the 20th) of
    ''' its N_PS text. "5" or "6" means non-contract; "1" to "4" or "9" means contract. Any other
    ''' character, or a list with no current row, shows a message and returns False, the Boolean
    ''' default. An N_PS shorter than 20 characters makes Substring throw, and nothing here catches
    ''' it.
    ''' </summary>
    Public Function IsCurPS_Contract() As Boolean
        ' Функция возвращает
        '       - True  - при текущей записи контрактной ПС или пусом списке 
        '       - False - при текущей записи прочей ПС
        Dim Is_Contract As Boolean

        If FrmListPS.FGrid.CurrentRowIndex >= 0 Then
            Dim STPS As String = "05030002/0077/0000/3/0"
            STPS = STPS.Substring(19, 1)
            ' Only this read decides the result. Example: an N_PS whose 20th character is "3"
            ' gives True; one whose 20th character is "6" gives False.
            STPS = FrmListPS.FGrid.Item(FrmListPS.FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FrmListPS.FTS, FrmListPS.FTSColumnsCount, "N_PS")).ToString.Substring(19, 1)

            If STPS = "5" _
            Or STPS = "6" Then
                Is_Contract = False
            ElseIf STPS = "1" _
            Or STPS = "2" _
            Or STPS = "3" _
            Or STPS = "4" _
            Or STPS = "9" _
             Then
                Is_Contract = True
            Else
                MsgError("Сообщение для программиста: неудачная попытка определить тип ПС (refresh.IsCurPS_Contract)", "Сообщение об ошибке")
            End If
        Else
            MsgError("Сообщение для программиста: невозможно определить тип ПС при пустой списочной форме (refresh.IsThisPS_Contract)", "Сообщение об ошибке")
        End If

        Return Is_Contract
    End Function

    ''' <summary>
    ''' Classifies the current contract by its whole VID_KONTR text. "5" and "6" are non-contract;
    ''' "Z", "1" to "4" and "9" are contract. Other values, and a list with no current row, show a
    ''' message and return False. The match is exact, so "z" or " 3" count as unrecognised.
    ''' </summary>
    Public Function IsCurDOGOVOR_Contract() As Boolean
        ' Функция возвращает
        '       - True  - при контрактном договоре
        '       - False - при прочем договоре (счете)
        Dim Is_Contract As Boolean

        If FrmDOGOVOR.FGrid.CurrentRowIndex >= 0 And FrmDOGOVOR.intFGridRowCount > 0 Then
            Dim STPS As String = ""
            STPS = FrmDOGOVOR.FGrid.Item(FrmDOGOVOR.FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FrmDOGOVOR.FTS, FrmDOGOVOR.FTSColumnsCount, "VID_KONTR")).ToString

            If STPS = "5" _
            Or STPS = "6" Then
                Is_Contract = False
            ElseIf STPS = "Z" _
            Or STPS = "1" _
            Or STPS = "2" _
            Or STPS = "3" _
            Or STPS = "4" _
            Or STPS = "9" _
             Then
                Is_Contract = True
            Else
                MsgError("Сообщение для программиста: неудачная попытка определить вид Договора (refresh.IsCurDOGOVOR_Contract)", "Сообщение об ошибке")
            End If
        Else
            MsgError("Сообщение для программиста: невозможно определить вид Договора при пустой списочной форме (refresh.IsCurDOGOVOR_Contract)", "Сообщение об ошибке")
        End If

        Return Is_Contract
    End Function

    ''' <summary>
    ''' True only when VID_KONTR is exactly "Z". Every other value, lowercase "z" included, gives
    ''' False without a message. A list with no current row shows a message and returns False.
    ''' </summary>
    Public Function IsCurDOGOVOR_ContractZ() As Boolean
        ' Функция возвращает
        '       - True  - при Выплатном контрактном договоре (тип Z)
        '       - False - при прочем договоре (счете)
        Dim Is_ContractZ As Boolean

        If FrmDOGOVOR.FGrid.CurrentRowIndex >= 0 And FrmDOGOVOR.intFGridRowCount > 0 Then
            Dim STPS As String = ""
            STPS = FrmDOGOVOR.FGrid.Item(FrmDOGOVOR.FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FrmDOGOVOR.FTS, FrmDOGOVOR.FTSColumnsCount, "VID_KONTR")).ToString

            If STPS = "Z" Then
                Is_ContractZ = True

            Else
                Is_ContractZ = False
            End If
        Else
            MsgError("Сообщение для программиста: невозможно определить вид Договора при пустой списочной форме (refresh.IsCurDOGOVOR_ContractZ)", "Сообщение об ошибке")
        End If

        Return Is_ContractZ
    End Function

    ''' <summary>
    ''' Same classification as IsCurPS_Contract, but read from FrmMain.FCmbPS. The emptiness test
    ''' uses the trimmed text while the character comes from the untrimmed text at index 19, so
    ''' leading spaces shift the position. Text under 20 characters throws from Substring. A blank
    ''' combo shows a message and returns False.
    ''' </summary>
    Public Function IsCurPS_Contract_From_Cmb() As Boolean
        ' Функция возвращает
        '       - True  - при текущей записи контрактной ПС или пусом списке 
        '       - False - при текущей записи прочей ПС
        Dim Is_Contract As Boolean

        If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
            Dim STPS As String = ""
            STPS = FrmMain.FCmbPS.Text.Substring(19, 1)

            If STPS = "5" _
            Or STPS = "6" Then
                Is_Contract = False
            ElseIf STPS = "1" _
            Or STPS = "2" _
            Or STPS = "3" _
            Or STPS = "4" _
            Or STPS = "9" _
             Then
                Is_Contract = True
            Else
                MsgError("Сообщение для программиста: неудачная попытка определить тип ПС (refresh.IsCurPS_Contract_From_Cmb)", "Сообщение об ошибке")
            End If
        Else
            MsgError("Сообщение для программиста: невозможно определить тип ПС при пустом комбобоксе (refresh.IsThisPS_Contract_From_Cmb)", "Сообщение об ошибке")
        End If

        Return Is_Contract
    End Function

    ''' <summary>
    ''' Acts only while FrmFiles is in its list or choose state. Gives focus to the first open list
    ''' form in this fixed order: FrmOplata, FrmPD, FrmSPR_VAL_OPR, FrmSPR_CONFIRM, FrmSPR_RUB,
    ''' FrmDOGOVOR, skipping the one named by pFrm. Only one form gets focus; if none qualifies,
    ''' nothing happens.
    ''' </summary>
    Public Sub RedirectMDIForm(pFrm As String)
        ' Переводим фокус на ранее открытую списочную форму при некоторых условиях
        If FrmFiles.intStateFrm = FrmFiles.StForm_List Or FrmFiles.intStateFrm = FrmFiles.StForm_List_choose Then
            ' pFrm is compared case-insensitively but untrimmed. A match only skips that form, and
            ' the check moves on to the next one.
            If pFrm.ToUpper <> "FrmOplata".ToUpper _
            And (FrmOplata.intStateFrm = FrmOplata.StForm_List Or FrmOplata.intStateFrm = FrmOplata.StForm_List_choose) _
            Then
                FrmMain.FFrmOplata.Focus()
                Exit Sub
            End If

            If pFrm.ToUpper <> "FrmPD".ToUpper _
            And (FrmPD.intStateFrm = FrmPD.StForm_List Or FrmPD.intStateFrm = FrmPD.StForm_List_choose) _
            Then
                FrmMain.FFrmPD.Focus()
                Exit Sub
            End If

            If pFrm.ToUpper <> "FrmSPR_VAL_OPR".ToUpper _
            And (FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List Or FrmSPR_VAL_OPR.intStateFrm = FrmSPR_VAL_OPR.StForm_List_choose) _
            Then
                FrmMain.FFrmSPR_VAL_OPR.Focus()
                Exit Sub
            End If

            If pFrm.ToUpper <> "FrmSPR_CONFIRM".ToUpper _
            And (FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List Or FrmSPR_CONFIRM.intStateFrm = FrmSPR_CONFIRM.StForm_List_choose) _
            Then
                FrmMain.FFrmSPR_CONFIRM.Focus()
                Exit Sub
            End If

            If pFrm.ToUpper <> "FrmSPR_RUB".ToUpper _
            And (FrmSPR_RUB.intStateFrm = FrmSPR_RUB.StForm_List Or FrmSPR_RUB.intStateFrm = FrmSPR_RUB.StForm_List_choose) _
            Then
                FrmMain.FFrmSPR_RUB.Focus()
                Exit Sub
            End If

            If pFrm.ToUpper <> "FrmDOGOVOR".ToUpper _
            And (FrmDOGOVOR.intStateFrm = FrmDOGOVOR.StForm_List Or FrmDOGOVOR.intStateFrm = FrmDOGOVOR.StForm_List_choose) _
            Then
                FrmMain.FFrmDOGOVOR.Focus()
                Exit Sub
            End If
        End If
    End Sub
End Module
End Namespace
