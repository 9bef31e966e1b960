' Edits per-mode flags held in shared global settings. A combo box picks one of three modes
' ("ADD", "EDIT" and "AUTOR" for indices 0, 1 and 2). DefValueParam fills the checkboxes from the
' global strings for that mode, and btnSave_Click writes each checkbox back through
' CalcValueForSave and SetPrivateIni into section "VK" of the file named by gCCFEASETFileName.
' Each global is compared against single digits, and a mode shows its box ticked when a particular
' digit set contains the value. Load selects the first mode, and switching to AUTOR clears two
' checkboxes and disables TabAutoFill. Two help buttons open local .htm pages, and another opens
' FrmTunerVIDOP as a dialog.
Namespace VELVATIX
''' <summary>
''' The form keeps no fields of its own for the settings. Everything it reads and writes lives in
''' module-level globals (the bln... strings, gCCFEASETFileName, gAppSELNEZOPath), so a value
''' assigned in btnSave_Click is visible to any other code that reads those globals.
''' </summary>
Public Class FrmTunerOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens FrmTunerVIDOP modally. This handler blocks until that dialog closes, and nothing is
    ''' read back from it afterwards.
    ''' </summary>
    Private Sub btnTunerVIDOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTunerVIDOP.Click
        Dim FrmTunerVIDOP As New FrmTunerVIDOP
        ' Tag is assigned before ShowDialog, so the marker string is already on the new form when
        ' its Load event runs.
        FrmTunerVIDOP.Tag = "VODOP_FROM_PS"
        FrmTunerVIDOP.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs once when the form loads and sets up the initial ADD view on the auto-fill tab.
    ''' </summary>
    Private Sub FrmTunerOplataD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Assigning SelectedIndex raises cmbMode_SelectedIndexChanged when the index actually
        ' changes. That handler already fills the checkboxes for ADD and enables TabAutoFill.
        Me.cmbMode.SelectedIndex = 0
        Me.TabTuner.SelectedTab = TabAutoFill
        ' Repeats the ADD fill explicitly, so the checkboxes are set even if the assignment above
        ' raised no change event, for example when the combo was already at index 0.
        DefValueParam("ADD")
    End Sub

    ''' <summary>
    ''' Saves eighteen settings for the selected mode in a fixed order, one INI key per checkbox.
    ''' Each block computes the string, writes it, and then copies it into the matching global.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strMode As String
        Dim strValue As String = ""
        ' Maps the combo index to the mode word passed to CalcValueForSave. The indices 0, 1 and 2
        ' match the ones cmbMode_SelectedIndexChanged uses for DefValueParam, so a save targets
        ' the mode whose values are on screen.
        Select Case Me.cmbMode.SelectedIndex
            Case 0
                strMode = "ADD"
            Case 1
                strMode = "EDIT"
            Case 2
                strMode = "AUTOR"
        End Select

        '--- Формирование и запись строки TUNER_OPLATAD_IN_PARTNER 
        On Error GoTo Err_Proc
        ' CalcValueForSave receives the stored global value as well as the mode and the checkbox.
        ' The string written can therefore depend on what was stored before, not only on this
        ' checkbox.
        strValue = CalcValueForSave(strMode, chkInPartner.Checked, blnTunerOplataDAutoFillInPartner)
        ' If the write raises an error, control jumps to Err_Proc before the next line. The global
        ' below then keeps its previous value and every later key is skipped, while keys written
        ' earlier in this handler stay written.
        Call SetPrivateIni("VK", "TUNER_OPLATAD_IN_PARTNER", strValue, gCCFEASETFileName)
        ' Keeping the global equal to what was just written lets a later mode switch, through
        ' DefValueParam, show the saved state without re-reading the file.
        blnTunerOplataDAutoFillInPartner = strValue
        ' Each block resets the handler and the next re-arms it with the same Err_Proc label, so
        ' any failing key ends the whole save at the shared error message.
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_VID_USLUG
        On Error GoTo Err_Proc
        ' In AUTOR mode this checkbox and chkInPartner were forced to False by
        ' cmbMode_SelectedIndexChanged, so False is what reaches CalcValueForSave for both keys.
        strValue = CalcValueForSave(strMode, chkAutoFillVID_USLUG.Checked, blnTunerOplataDAutoFillVID_USLUG)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_VID_USLUG", strValue, gCCFEASETFileName)
        blnTunerOplataDAutoFillVID_USLUG = strValue
        On Error GoTo 0

        '--- Формирование и запись строки TUNER_OPLATAD_MSG_CHECK_D_END_PS 
        On Error GoTo Err_Proc
        ' The next seven blocks follow the same compute, write and update pattern for the message
        ' checks. Order matters only because an error stops the sequence at that point.
        strValue = CalcValueForSave(strMode, chkViewMsgCHECK_D_END_PS.Checked, blnTunerOplataDViewMsgCHECK_D_END_PS)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_MSG_CHECK_D_END_PS", strValue, gCCFEASETFileName)
        blnTunerOplataDViewMsgCHECK_D_END_PS = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_MSG_CHECK_D_CLOSE_PS 
        On Error GoTo Err_Proc
        strValue = CalcValueForSave(strMode, chkViewMsgCHECK_D_CLOSE_PS.Checked, blnTunerOplataDViewMsgCHECK_D_CLOSE_PS)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_MSG_CHECK_D_CLOSE_PS", strValue, gCCFEASETFileName)
        blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_MSG_CHECK_D_PS 
        On Error GoTo Err_Proc
        strValue = CalcValueForSave(strMode, chkViewMsgCHECK_D_PS.Checked, blnTunerOplataDViewMsgCHECK_D_PS)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_MSG_CHECK_D_PS", strValue, gCCFEASETFileName)
        blnTunerOplataDViewMsgCHECK_D_PS = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_MSG_CHECK_DIR_and_KODOP 
        On Error GoTo Err_Proc
        ' The key text here uses "and" in lower case while the checkbox name uses "AND". The key
        ' string, not the control name, is what lands in the file.
        strValue = CalcValueForSave(strMode, chkViewMsgCHECK_DIR_AND_KODOP.Checked, blnTunerOplataDViewMsgCHECK_DIR_and_KODOP)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_MSG_CHECK_DIR_and_KODOP", strValue, gCCFEASETFileName)
        blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_MSG_CHECK_TYPE_SCHET 
        On Error GoTo Err_Proc
        strValue = CalcValueForSave(strMode, chkViewMsgCHECK_TYPE_SCHET.Checked, blnTunerOplataDViewMsgCHECK_TYPE_SCHET)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_MSG_CHECK_TYPE_SCHET", strValue, gCCFEASETFileName)
        blnTunerOplataDViewMsgCHECK_TYPE_SCHET = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_MSG_CHECK_SUMK_PS 
        On Error GoTo Err_Proc
        strValue = CalcValueForSave(strMode, chkViewMsgCHECK_SUMK_PS.Checked, blnTunerOplataDViewMsgCHECK_SUMK_PS)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_MSG_CHECK_SUMK_PS", strValue, gCCFEASETFileName)
        blnTunerOplataDViewMsgCHECK_SUMK_PS = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_MSG_KONTR_SROK
        On Error GoTo Err_Proc
        strValue = CalcValueForSave(strMode, chkViewMsgKONTR_SROK.Checked, blnTunerOplataDViewMsgKONTR_SROK)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_MSG_KONTR_SROK", strValue, gCCFEASETFileName)
        ' Same pattern; the blank line after it does not change the flow into the next block.
        blnTunerOplataDViewMsgKONTR_SROK = strValue

        On Error GoTo 0
        ' ---Формирование и запись строки TUNER_OPLATAD_DOUBLE_CHECK_PS
        On Error GoTo Err_Proc
        ' From here on the keys share the TUNER_OPLATAD_DOUBLE_CHECK_ prefix, one per
        ' duplicate-check checkbox, each handled exactly like the blocks above.
        strValue = CalcValueForSave(strMode, chkViewMsgDoublePS.Checked, blnTunerOplataDDoublePS)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_DOUBLE_CHECK_PS", strValue, gCCFEASETFileName)
        blnTunerOplataDDoublePS = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_DOUBLE_CHECK_DIRECTION
        On Error GoTo Err_Proc
        strValue = CalcValueForSave(strMode, chkViewMsgDoubleDIRECTION.Checked, blnTunerOplataDDoubleDIRECTION)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_DOUBLE_CHECK_DIRECTION", strValue, gCCFEASETFileName)
        blnTunerOplataDDoubleDIRECTION = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_DOUBLE_CHECK_KODOP
        On Error GoTo Err_Proc
        strValue = CalcValueForSave(strMode, chkViewMsgDoubleKODOP.Checked, blnTunerOplataDDoubleKODOP)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_DOUBLE_CHECK_KODOP", strValue, gCCFEASETFileName)
        blnTunerOplataDDoubleKODOP = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_DOUBLE_CHECK_VALP
        On Error GoTo Err_Proc
        strValue = CalcValueForSave(strMode, chkViewMsgDoubleVALP.Checked, blnTunerOplataDDoubleVALP)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_DOUBLE_CHECK_VALP", strValue, gCCFEASETFileName)
        blnTunerOplataDDoubleVALP = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_DOUBLE_CHECK_SUMP
        On Error GoTo Err_Proc
        strValue = CalcValueForSave(strMode, chkViewMsgDoubleSUMP.Checked, blnTunerOplataDDoubleSUMP)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_DOUBLE_CHECK_SUMP", strValue, gCCFEASETFileName)
        blnTunerOplataDDoubleSUMP = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_DOUBLE_CHECK_VALK
        On Error GoTo Err_Proc
        strValue = CalcValueForSave(strMode, chkViewMsgDoubleVALK.Checked, blnTunerOplataDDoubleVALK)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_DOUBLE_CHECK_VALK", strValue, gCCFEASETFileName)
        blnTunerOplataDDoubleVALK = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_DOUBLE_CHECK_SUMK
        On Error GoTo Err_Proc
        strValue = CalcValueForSave(strMode, chkViewMsgDoubleSUMK.Checked, blnTunerOplataDDoubleSUMK)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_DOUBLE_CHECK_SUMK", strValue, gCCFEASETFileName)
        blnTunerOplataDDoubleSUMK = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_DOUBLE_CHECK_D_REFER 
        On Error GoTo Err_Proc
        strValue = CalcValueForSave(strMode, chkViewMsgDoubleD_REFER.Checked, blnTunerOplataDDoubleD_REFER)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_DOUBLE_CHECK_D_REFER", strValue, gCCFEASETFileName)
        blnTunerOplataDDoubleD_REFER = strValue
        On Error GoTo 0
        '--- Формирование и запись строки TUNER_OPLATAD_DOUBLE_CHECK_VID_USLUG
        On Error GoTo Err_Proc
        ' This is the last key written. Reaching the MsgBox below means every one of the eighteen
        ' writes returned without raising an error.
        strValue = CalcValueForSave(strMode, chkViewMsgDoubleVID_USLUG.Checked, blnTunerOplataDDoubleVID_USLUG)
        Call SetPrivateIni("VK", "TUNER_OPLATAD_DOUBLE_CHECK_VID_USLUG", strValue, gCCFEASETFileName)
        blnTunerOplataDDoubleVID_USLUG = strValue
        On Error GoTo 0
        ' Names the mode by the combo's visible text, trimmed, rather than by the internal mode
        ' word.
        MsgBox("Настройки для режима """ & cmbMode.Text.Trim & """" & " сохранены.", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Me.Text)
        ' Exit Sub keeps the success path from falling through into the error label.
        Exit Sub
Err_Proc:
        Beep()
        ' Shows the settings file path and Err.Description on separate lines, using CR LF built
        ' from Chr(13) and Chr(10). Keys already written are not rolled back, and globals already
        ' updated keep their new values.
        MsgBox("Ошибка записи информации в файл" & Chr(13) & Chr(10) & gCCFEASETFileName & Chr(13) & Chr(10) & Err.Description, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "Сообщение об ошибке")

    End Sub

    ''' <summary>
    ''' Opens a local help page from the gAppSELNEZOPath folder. A missing file produces only a beep
    ''' and a message.
    ''' </summary>
    Private Sub btnHelp_TunerOplataDCheckSUMK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp_TunerOplataDCheckSUMK.Click
        Dim strFileToOpen As String = gAppSELNEZOPath & "\" & "TunerOplataDCheckSUMK.htm"
        ' The existence check comes first, so CheckExistExplorerandRun is handed only a path that
        ' existed at the moment of the check.
        If Not System.IO.File.Exists(strFileToOpen) Then
            Beep()
            MsgBox("Не найден файл " & strFileToOpen, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Me.Text)
            Exit Sub
        End If
        CheckExistExplorerandRun(strFileToOpen)
    End Sub
    ''' <summary>
    ''' Sets every checkbox from its global for the given mode, treating the value as a digit from
    ''' "0" to "7" in which each mode owns one flag: 4 for ADD, 2 for EDIT, 1 for AUTOR. A value of
    ''' "6" (4 + 2) ticks the box in ADD and EDIT but not in AUTOR, and "5" (4 + 1) ticks it in ADD
    ''' and AUTOR only. Any other string leaves the box unticked in all three modes, and an
    ''' unrecognised Mode changes nothing.
    ''' </summary>
    Private Sub DefValueParam(ByVal Mode As String)
        ' Mode is matched by exact, case-sensitive string comparison, so only the three words
        ' passed by this form select a branch.
        Select Case Mode
            ' ADD tests the 4 flag, so the matching digits are "4", "5", "6" and "7".
            Case "ADD"
                ' The comparisons are plain string equality, so a stored " 5" or "05" would not
                ' match. With the global at "7" all three modes tick this box, while at "4" only
                ' ADD does.
                If blnTunerOplataDAutoFillInPartner = "4" Or blnTunerOplataDAutoFillInPartner = "5" Or blnTunerOplataDAutoFillInPartner = "6" Or blnTunerOplataDAutoFillInPartner = "7" Then
                    chkInPartner.Checked = True
                Else
                    chkInPartner.Checked = False
                End If

                ' The message checks are visited here in a different order from the one
                ' btnSave_Click writes them in. That is harmless because each checkbox reads only
                ' its own global.
                If blnTunerOplataDViewMsgCHECK_D_END_PS = "4" Or blnTunerOplataDViewMsgCHECK_D_END_PS = "5" Or blnTunerOplataDViewMsgCHECK_D_END_PS = "6" Or blnTunerOplataDViewMsgCHECK_D_END_PS = "7" Then
                    chkViewMsgCHECK_D_END_PS.Checked = True
                Else
                    chkViewMsgCHECK_D_END_PS.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = "4" Or blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = "5" Or blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = "6" Or blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = "7" Then
                    chkViewMsgCHECK_D_CLOSE_PS.Checked = True
                Else
                    chkViewMsgCHECK_D_CLOSE_PS.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_SUMK_PS = "4" Or blnTunerOplataDViewMsgCHECK_SUMK_PS = "5" Or blnTunerOplataDViewMsgCHECK_SUMK_PS = "6" Or blnTunerOplataDViewMsgCHECK_SUMK_PS = "7" Then
                    chkViewMsgCHECK_SUMK_PS.Checked = True
                Else
                    chkViewMsgCHECK_SUMK_PS.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_TYPE_SCHET = "4" Or blnTunerOplataDViewMsgCHECK_TYPE_SCHET = "5" Or blnTunerOplataDViewMsgCHECK_TYPE_SCHET = "6" Or blnTunerOplataDViewMsgCHECK_TYPE_SCHET = "7" Then
                    chkViewMsgCHECK_TYPE_SCHET.Checked = True
                Else
                    chkViewMsgCHECK_TYPE_SCHET.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = "4" Or blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = "5" Or blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = "6" Or blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = "7" Then
                    chkViewMsgCHECK_DIR_AND_KODOP.Checked = True
                Else
                    chkViewMsgCHECK_DIR_AND_KODOP.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_D_PS = "4" Or blnTunerOplataDViewMsgCHECK_D_PS = "5" Or blnTunerOplataDViewMsgCHECK_D_PS = "6" Or blnTunerOplataDViewMsgCHECK_D_PS = "7" Then
                    chkViewMsgCHECK_D_PS.Checked = True
                Else
                    chkViewMsgCHECK_D_PS.Checked = False
                End If

                If blnTunerOplataDViewMsgKONTR_SROK = "4" Or blnTunerOplataDViewMsgKONTR_SROK = "5" Or blnTunerOplataDViewMsgKONTR_SROK = "6" Or blnTunerOplataDViewMsgKONTR_SROK = "7" Then
                    chkViewMsgKONTR_SROK.Checked = True
                Else
                    chkViewMsgKONTR_SROK.Checked = False
                End If

                ' The duplicate-check group follows with the same 4-flag test, one global per
                ' checkbox.
                If blnTunerOplataDDoublePS = "4" Or blnTunerOplataDDoublePS = "5" Or blnTunerOplataDDoublePS = "6" Or blnTunerOplataDDoublePS = "7" Then
                    chkViewMsgDoublePS.Checked = True
                Else
                    chkViewMsgDoublePS.Checked = False
                End If
                If blnTunerOplataDDoubleDIRECTION = "4" Or blnTunerOplataDDoubleDIRECTION = "5" Or blnTunerOplataDDoubleDIRECTION = "6" Or blnTunerOplataDDoubleDIRECTION = "7" Then
                    chkViewMsgDoubleDIRECTION.Checked = True
                Else
                    chkViewMsgDoubleDIRECTION.Checked = False
                End If
                If blnTunerOplataDDoubleKODOP = "4" Or blnTunerOplataDDoubleKODOP = "5" Or blnTunerOplataDDoubleKODOP = "6" Or blnTunerOplataDDoubleKODOP = "7" Then
                    chkViewMsgDoubleKODOP.Checked = True
                Else
                    chkViewMsgDoubleKODOP.Checked = False
                End If
                If blnTunerOplataDDoubleVALP = "4" Or blnTunerOplataDDoubleVALP = "5" Or blnTunerOplataDDoubleVALP = "6" Or blnTunerOplataDDoubleVALP = "7" Then
                    chkViewMsgDoubleVALP.Checked = True
                Else
                    chkViewMsgDoubleVALP.Checked = False
                End If
                If blnTunerOplataDDoubleSUMP = "4" Or blnTunerOplataDDoubleSUMP = "5" Or blnTunerOplataDDoubleSUMP = "6" Or blnTunerOplataDDoubleSUMP = "7" Then
                    chkViewMsgDoubleSUMP.Checked = True
                Else
                    chkViewMsgDoubleSUMP.Checked = False
                End If
                If blnTunerOplataDDoubleVALK = "4" Or blnTunerOplataDDoubleVALK = "5" Or blnTunerOplataDDoubleVALK = "6" Or blnTunerOplataDDoubleVALK = "7" Then
                    chkViewMsgDoubleVALK.Checked = True
                Else
                    chkViewMsgDoubleVALK.Checked = False
                End If
                If blnTunerOplataDDoubleSUMK = "4" Or blnTunerOplataDDoubleSUMK = "5" Or blnTunerOplataDDoubleSUMK = "6" Or blnTunerOplataDDoubleSUMK = "7" Then
                    chkViewMsgDoubleSUMK.Checked = True
                Else
                    chkViewMsgDoubleSUMK.Checked = False
                End If
                If blnTunerOplataDDoubleD_REFER = "4" Or blnTunerOplataDDoubleD_REFER = "5" Or blnTunerOplataDDoubleD_REFER = "6" Or blnTunerOplataDDoubleD_REFER = "7" Then
                    chkViewMsgDoubleD_REFER.Checked = True
                Else
                    chkViewMsgDoubleD_REFER.Checked = False
                End If
                If blnTunerOplataDDoubleVID_USLUG = "4" Or blnTunerOplataDDoubleVID_USLUG = "5" Or blnTunerOplataDDoubleVID_USLUG = "6" Or blnTunerOplataDDoubleVID_USLUG = "7" Then
                    chkViewMsgDoubleVID_USLUG.Checked = True
                Else
                    chkViewMsgDoubleVID_USLUG.Checked = False
                End If
                ' The auto-fill VID_USLUG box is handled last. In AUTOR mode
                ' cmbMode_SelectedIndexChanged overwrites it with False right after this method
                ' returns.
                If blnTunerOplataDAutoFillVID_USLUG = "4" Or blnTunerOplataDAutoFillVID_USLUG = "5" Or blnTunerOplataDAutoFillVID_USLUG = "6" Or blnTunerOplataDAutoFillVID_USLUG = "7" Then
                    chkAutoFillVID_USLUG.Checked = True
                Else
                    chkAutoFillVID_USLUG.Checked = False
                End If
            ' EDIT tests the 2 flag, so the matching digits are "2", "3", "6" and "7". For
            ' example, "3" (2 + 1) ticks the box in EDIT and AUTOR but not in ADD.
            Case "EDIT"
                ' A stored "4" leaves this box unticked in EDIT even though the same value ticks
                ' it in ADD.
                If blnTunerOplataDAutoFillInPartner = "2" Or blnTunerOplataDAutoFillInPartner = "3" Or blnTunerOplataDAutoFillInPartner = "6" Or blnTunerOplataDAutoFillInPartner = "7" Then
                    chkInPartner.Checked = True
                Else
                    chkInPartner.Checked = False
                End If

                If blnTunerOplataDViewMsgCHECK_D_END_PS = "2" Or blnTunerOplataDViewMsgCHECK_D_END_PS = "3" Or blnTunerOplataDViewMsgCHECK_D_END_PS = "6" Or blnTunerOplataDViewMsgCHECK_D_END_PS = "7" Then
                    chkViewMsgCHECK_D_END_PS.Checked = True
                Else
                    chkViewMsgCHECK_D_END_PS.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = "2" Or blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = "3" Or blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = "6" Or blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = "7" Then
                    chkViewMsgCHECK_D_CLOSE_PS.Checked = True
                Else
                    chkViewMsgCHECK_D_CLOSE_PS.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_SUMK_PS = "2" Or blnTunerOplataDViewMsgCHECK_SUMK_PS = "3" Or blnTunerOplataDViewMsgCHECK_SUMK_PS = "6" Or blnTunerOplataDViewMsgCHECK_SUMK_PS = "7" Then
                    chkViewMsgCHECK_SUMK_PS.Checked = True
                Else
                    chkViewMsgCHECK_SUMK_PS.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_TYPE_SCHET = "2" Or blnTunerOplataDViewMsgCHECK_TYPE_SCHET = "3" Or blnTunerOplataDViewMsgCHECK_TYPE_SCHET = "6" Or blnTunerOplataDViewMsgCHECK_TYPE_SCHET = "7" Then
                    chkViewMsgCHECK_TYPE_SCHET.Checked = True
                Else
                    chkViewMsgCHECK_TYPE_SCHET.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = "2" Or blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = "3" Or blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = "6" Or blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = "7" Then
                    chkViewMsgCHECK_DIR_AND_KODOP.Checked = True
                Else
                    chkViewMsgCHECK_DIR_AND_KODOP.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_D_PS = "2" Or blnTunerOplataDViewMsgCHECK_D_PS = "3" Or blnTunerOplataDViewMsgCHECK_D_PS = "6" Or blnTunerOplataDViewMsgCHECK_D_PS = "7" Then
                    chkViewMsgCHECK_D_PS.Checked = True
                Else
                    chkViewMsgCHECK_D_PS.Checked = False
                End If

                If blnTunerOplataDViewMsgKONTR_SROK = "2" Or blnTunerOplataDViewMsgKONTR_SROK = "3" Or blnTunerOplataDViewMsgKONTR_SROK = "6" Or blnTunerOplataDViewMsgKONTR_SROK = "7" Then
                    chkViewMsgKONTR_SROK.Checked = True
                Else
                    chkViewMsgKONTR_SROK.Checked = False
                End If

                ' The duplicate-check boxes repeat the EDIT test against their own globals.
                If blnTunerOplataDDoublePS = "2" Or blnTunerOplataDDoublePS = "3" Or blnTunerOplataDDoublePS = "6" Or blnTunerOplataDDoublePS = "7" Then
                    chkViewMsgDoublePS.Checked = True
                Else
                    chkViewMsgDoublePS.Checked = False
                End If
                If blnTunerOplataDDoubleDIRECTION = "2" Or blnTunerOplataDDoubleDIRECTION = "3" Or blnTunerOplataDDoubleDIRECTION = "6" Or blnTunerOplataDDoubleDIRECTION = "7" Then
                    chkViewMsgDoubleDIRECTION.Checked = True
                Else
                    chkViewMsgDoubleDIRECTION.Checked = False
                End If
                If blnTunerOplataDDoubleKODOP = "2" Or blnTunerOplataDDoubleKODOP = "3" Or blnTunerOplataDDoubleKODOP = "6" Or blnTunerOplataDDoubleKODOP = "7" Then
                    chkViewMsgDoubleKODOP.Checked = True
                Else
                    chkViewMsgDoubleKODOP.Checked = False
                End If
                If blnTunerOplataDDoubleVALP = "2" Or blnTunerOplataDDoubleVALP = "3" Or blnTunerOplataDDoubleVALP = "6" Or blnTunerOplataDDoubleVALP = "7" Then
                    chkViewMsgDoubleVALP.Checked = True
                Else
                    chkViewMsgDoubleVALP.Checked = False
                End If
                If blnTunerOplataDDoubleSUMP = "2" Or blnTunerOplataDDoubleSUMP = "3" Or blnTunerOplataDDoubleSUMP = "6" Or blnTunerOplataDDoubleSUMP = "7" Then
                    chkViewMsgDoubleSUMP.Checked = True
                Else
                    chkViewMsgDoubleSUMP.Checked = False
                End If
                If blnTunerOplataDDoubleVALK = "2" Or blnTunerOplataDDoubleVALK = "3" Or blnTunerOplataDDoubleVALK = "6" Or blnTunerOplataDDoubleVALK = "7" Then
                    chkViewMsgDoubleVALK.Checked = True
                Else
                    chkViewMsgDoubleVALK.Checked = False
                End If
                If blnTunerOplataDDoubleSUMK = "2" Or blnTunerOplataDDoubleSUMK = "3" Or blnTunerOplataDDoubleSUMK = "6" Or blnTunerOplataDDoubleSUMK = "7" Then
                    chkViewMsgDoubleSUMK.Checked = True
                Else
                    chkViewMsgDoubleSUMK.Checked = False
                End If
                If blnTunerOplataDDoubleD_REFER = "2" Or blnTunerOplataDDoubleD_REFER = "3" Or blnTunerOplataDDoubleD_REFER = "6" Or blnTunerOplataDDoubleD_REFER = "7" Then
                    chkViewMsgDoubleD_REFER.Checked = True
                Else
                    chkViewMsgDoubleD_REFER.Checked = False
                End If
                If blnTunerOplataDDoubleVID_USLUG = "2" Or blnTunerOplataDDoubleVID_USLUG = "3" Or blnTunerOplataDDoubleVID_USLUG = "6" Or blnTunerOplataDDoubleVID_USLUG = "7" Then
                    chkViewMsgDoubleVID_USLUG.Checked = True
                Else
                    chkViewMsgDoubleVID_USLUG.Checked = False
                End If
                If blnTunerOplataDAutoFillVID_USLUG = "2" Or blnTunerOplataDAutoFillVID_USLUG = "3" Or blnTunerOplataDAutoFillVID_USLUG = "6" Or blnTunerOplataDAutoFillVID_USLUG = "7" Then
                    chkAutoFillVID_USLUG.Checked = True
                Else
                    chkAutoFillVID_USLUG.Checked = False
                End If
            ' This mode reads the 1 flag, so the set is "1", "3", "5" and "7". Like the other
            ' two branches, it sets the KONTR_SROK checkbox from its digit.
            Case "AUTOR"
                ' The digits appear out of numeric order, but Or over all four makes the order
                ' irrelevant.
                If blnTunerOplataDAutoFillInPartner = "1" Or blnTunerOplataDAutoFillInPartner = "5" Or blnTunerOplataDAutoFillInPartner = "3" Or blnTunerOplataDAutoFillInPartner = "7" Then
                    chkInPartner.Checked = True
                Else
                    chkInPartner.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_D_END_PS = "1" Or blnTunerOplataDViewMsgCHECK_D_END_PS = "5" Or blnTunerOplataDViewMsgCHECK_D_END_PS = "3" Or blnTunerOplataDViewMsgCHECK_D_END_PS = "7" Then
                    chkViewMsgCHECK_D_END_PS.Checked = True
                Else
                    chkViewMsgCHECK_D_END_PS.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = "1" Or blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = "5" Or blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = "3" Or blnTunerOplataDViewMsgCHECK_D_CLOSE_PS = "7" Then
                    chkViewMsgCHECK_D_CLOSE_PS.Checked = True
                Else
                    chkViewMsgCHECK_D_CLOSE_PS.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_SUMK_PS = "1" Or blnTunerOplataDViewMsgCHECK_SUMK_PS = "5" Or blnTunerOplataDViewMsgCHECK_SUMK_PS = "3" Or blnTunerOplataDViewMsgCHECK_SUMK_PS = "7" Then
                    chkViewMsgCHECK_SUMK_PS.Checked = True
                Else
                    chkViewMsgCHECK_SUMK_PS.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_TYPE_SCHET = "1" Or blnTunerOplataDViewMsgCHECK_TYPE_SCHET = "5" Or blnTunerOplataDViewMsgCHECK_TYPE_SCHET = "3" Or blnTunerOplataDViewMsgCHECK_TYPE_SCHET = "7" Then
                    chkViewMsgCHECK_TYPE_SCHET.Checked = True
                Else
                    chkViewMsgCHECK_TYPE_SCHET.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = "1" Or blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = "5" Or blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = "3" Or blnTunerOplataDViewMsgCHECK_DIR_and_KODOP = "7" Then
                    chkViewMsgCHECK_DIR_AND_KODOP.Checked = True
                Else
                    chkViewMsgCHECK_DIR_AND_KODOP.Checked = False
                End If
                If blnTunerOplataDViewMsgCHECK_D_PS = "1" Or blnTunerOplataDViewMsgCHECK_D_PS = "5" Or blnTunerOplataDViewMsgCHECK_D_PS = "3" Or blnTunerOplataDViewMsgCHECK_D_PS = "7" Then
                    chkViewMsgCHECK_D_PS.Checked = True
                Else
                    chkViewMsgCHECK_D_PS.Checked = False
                End If
                If blnTunerOplataDViewMsgKONTR_SROK = "1" Or blnTunerOplataDViewMsgKONTR_SROK = "5" Or blnTunerOplataDViewMsgKONTR_SROK = "3" Or blnTunerOplataDViewMsgKONTR_SROK = "7" Then
                    chkViewMsgKONTR_SROK.Checked = True
                Else
                    chkViewMsgKONTR_SROK.Checked = False
                End If
                ' The duplicate-check boxes use the same AUTOR digit set. For example, "6" leaves
                ' every one of them unticked in this mode.
                If blnTunerOplataDDoublePS = "1" Or blnTunerOplataDDoublePS = "5" Or blnTunerOplataDDoublePS = "3" Or blnTunerOplataDDoublePS = "7" Then
                    chkViewMsgDoublePS.Checked = True
                Else
                    chkViewMsgDoublePS.Checked = False
                End If
                If blnTunerOplataDDoubleDIRECTION = "1" Or blnTunerOplataDDoubleDIRECTION = "5" Or blnTunerOplataDDoubleDIRECTION = "3" Or blnTunerOplataDDoubleDIRECTION = "7" Then
                    chkViewMsgDoubleDIRECTION.Checked = True
                Else
                    chkViewMsgDoubleDIRECTION.Checked = False
                End If
                If blnTunerOplataDDoubleKODOP = "1" Or blnTunerOplataDDoubleKODOP = "5" Or blnTunerOplataDDoubleKODOP = "3" Or blnTunerOplataDDoubleKODOP = "7" Then
                    chkViewMsgDoubleKODOP.Checked = True
                Else
                    chkViewMsgDoubleKODOP.Checked = False
                End If
                If blnTunerOplataDDoubleVALP = "1" Or blnTunerOplataDDoubleVALP = "5" Or blnTunerOplataDDoubleVALP = "3" Or blnTunerOplataDDoubleVALP = "7" Then
                    chkViewMsgDoubleVALP.Checked = True
                Else
                    chkViewMsgDoubleVALP.Checked = False
                End If
                If blnTunerOplataDDoubleSUMP = "1" Or blnTunerOplataDDoubleSUMP = "5" Or blnTunerOplataDDoubleSUMP = "3" Or blnTunerOplataDDoubleSUMP = "7" Then
                    chkViewMsgDoubleSUMP.Checked = True
                Else
                    chkViewMsgDoubleSUMP.Checked = False
                End If
                If blnTunerOplataDDoubleVALK = "1" Or blnTunerOplataDDoubleVALK = "5" Or blnTunerOplataDDoubleVALK = "3" Or blnTunerOplataDDoubleVALK = "7" Then
                    chkViewMsgDoubleVALK.Checked = True
                Else
                    chkViewMsgDoubleVALK.Checked = False
                End If
                If blnTunerOplataDDoubleSUMK = "1" Or blnTunerOplataDDoubleSUMK = "5" Or blnTunerOplataDDoubleSUMK = "3" Or blnTunerOplataDDoubleSUMK = "7" Then
                    chkViewMsgDoubleSUMK.Checked = True
                Else
                    chkViewMsgDoubleSUMK.Checked = False
                End If
                If blnTunerOplataDDoubleD_REFER = "1" Or blnTunerOplataDDoubleD_REFER = "5" Or blnTunerOplataDDoubleD_REFER = "3" Or blnTunerOplataDDoubleD_REFER = "7" Then
                    chkViewMsgDoubleD_REFER.Checked = True
                Else
                    chkViewMsgDoubleD_REFER.Checked = False
                End If
                If blnTunerOplataDDoubleVID_USLUG = "1" Or blnTunerOplataDDoubleVID_USLUG = "5" Or blnTunerOplataDDoubleVID_USLUG = "3" Or blnTunerOplataDDoubleVID_USLUG = "7" Then
                    chkViewMsgDoubleVID_USLUG.Checked = True
                Else
                    chkViewMsgDoubleVID_USLUG.Checked = False
                End If
                ' This value is computed for AUTOR but replaced with False by the combo handler
                ' straight after, as is chkInPartner.
                If blnTunerOplataDAutoFillVID_USLUG = "1" Or blnTunerOplataDAutoFillVID_USLUG = "5" Or blnTunerOplataDAutoFillVID_USLUG = "3" Or blnTunerOplataDAutoFillVID_USLUG = "7" Then
                    chkAutoFillVID_USLUG.Checked = True
                Else
                    chkAutoFillVID_USLUG.Checked = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Refreshes the checkboxes whenever the mode changes. Ticks made under the previous mode and
    ''' not yet saved are discarded without warning.
    ''' </summary>
    Private Sub cmbMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMode.SelectedIndexChanged
        Select Case Me.cmbMode.SelectedIndex
            Case 0
                DefValueParam("ADD")
                ' The tab has to be enabled again here because a previous switch to AUTOR disabled
                ' it.
                TabAutoFill.Enabled = True
            Case 1
                DefValueParam("EDIT")
                TabAutoFill.Enabled = True
            Case 2
                ' DefValueParam first fills both auto-fill boxes from their AUTOR digits. The next
                ' lines force them off and TabAutoFill is disabled, so the user cannot change them
                ' and a save in this mode passes False for both.
                DefValueParam("AUTOR")
                chkInPartner.Checked = False
                chkAutoFillVID_USLUG.Checked = False
                TabAutoFill.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the SUMK help button, but the page name uses a TuneSPR_CONFIRMD
    ''' prefix rather than TunerOplataD. The file must exist under exactly that name in
    ''' gAppSELNEZOPath, or only the not-found message appears.
    ''' </summary>
    Private Sub btnHelp_TunerOplataDCheckDIR_AND_KODOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp_TunerOplataDCheckDIR_AND_KODOP.Click
        Dim strFileToOpen As String = gAppSELNEZOPath & "\" & "TuneSPR_CONFIRMDCheckDIR_AND_KODOP.htm"
        If Not System.IO.File.Exists(strFileToOpen) Then
            Beep()
            MsgBox("Не найден файл " & strFileToOpen, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Me.Text)
            Exit Sub
        End If
        CheckExistExplorerandRun(strFileToOpen)
    End Sub

End Class
End Namespace
