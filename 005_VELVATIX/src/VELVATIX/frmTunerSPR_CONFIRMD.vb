' Shows and saves the per-mode settings for thirteen confirmation and duplicate checks, one
' checkbox per check and one combo box that chooses among the modes ADD, EDIT and AUTOR. Each
' check's setting is a single digit string held in a module-level variable and persisted in the
' "VK" section of the file named by gCCFEASETFileName. DefValueParam reads those strings to tick
' or clear the boxes for the selected mode; it runs on Load and whenever the combo box changes.
' btnSave_Click goes the other way: for each box it passes the mode, the box state and the current
' string to VK.CalcValueForSave, writes the result to the file, then stores it back in the
' variable.
Namespace VELVATIX
''' <summary>
''' The form keeps no settings of its own; every value it shows or saves lives in the
''' blnTunerSPR_CONFIRMD... variables, so other code reading them sees a change only after a
''' successful save.
''' </summary>
Public Class FrmTunerSPR_CONFIRMD
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run before Load, because Load and DefValueParam touch cmbMode,
    ''' TabTuner and every checkbox it creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

        'Добавьте все конструкторы инициализации после вызова InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' One digit string serves all three modes: ADD reads it as checked for "4" to "7", EDIT for
    ''' "2", "3", "6", "7" and AUTOR for "1", "3", "5", "7", which is the 4, 2 and 1 bit of the
    ''' digit. Any other text, including "0", an empty string or a value with spaces, leaves the box
    ''' unchecked in every mode. A Mode other than the three cases changes no box.
    ''' </summary>
    Private Sub DefValueParam(ByVal Mode As String)
        Select Case Mode
            ' Example: a stored "6" ticks the box here and under EDIT but clears it under AUTOR; a
            ' stored "3" clears it here and ticks it under EDIT and AUTOR.
            Case "ADD"
                ' Every box is set explicitly to True or False, so nothing from the previously
                ' shown mode survives a switch.
                If (blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = "4") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = "5") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = "6") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = "7") Then
                    Me.chkViewMsgCHECK_D_END_PS.Checked = True
                Else
                    Me.chkViewMsgCHECK_D_END_PS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = "4") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = "5") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = "6") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = "7") Then
                    Me.chkViewMsgCHECK_D_CLOSE_PS.Checked = True
                Else
                    Me.chkViewMsgCHECK_D_CLOSE_PS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = "4") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = "5") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = "6") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = "7") Then
                    Me.chkViewMsgCHECK_SUMK_PS.Checked = True
                Else
                    Me.chkViewMsgCHECK_SUMK_PS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = "4") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = "5") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = "6") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = "7") Then
                    Me.chkViewMsgCHECK_D_PS.Checked = True
                Else
                    Me.chkViewMsgCHECK_D_PS.Checked = False
                End If
                ' From here on the variables are named Double..., yet they drive the
                ' chkViewMsgDouble... boxes; the pairing here must match the one btnSave_Click
                ' uses or a box would show one setting and save another.
                If (blnTunerSPR_CONFIRMDDoublePS = "4") Or (blnTunerSPR_CONFIRMDDoublePS = "5") Or (blnTunerSPR_CONFIRMDDoublePS = "6") Or (blnTunerSPR_CONFIRMDDoublePS = "7") Then
                    Me.chkViewMsgDoublePS.Checked = True
                Else
                    Me.chkViewMsgDoublePS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleD_DOC = "4") Or (blnTunerSPR_CONFIRMDDoubleD_DOC = "5") Or (blnTunerSPR_CONFIRMDDoubleD_DOC = "6") Or (blnTunerSPR_CONFIRMDDoubleD_DOC = "7") Then
                    Me.chkViewMsgDoubleD_DOC.Checked = True
                Else
                    Me.chkViewMsgDoubleD_DOC.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleKODD = "4") Or (blnTunerSPR_CONFIRMDDoubleKODD = "5") Or (blnTunerSPR_CONFIRMDDoubleKODD = "6") Or (blnTunerSPR_CONFIRMDDoubleKODD = "7") Then
                    Me.chkViewMsgDoubleKODD.Checked = True
                Else
                    Me.chkViewMsgDoubleKODD.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleDIRECTION = "4") Or (blnTunerSPR_CONFIRMDDoubleDIRECTION = "5") Or (blnTunerSPR_CONFIRMDDoubleDIRECTION = "6") Or (blnTunerSPR_CONFIRMDDoubleDIRECTION = "7") Then
                    Me.chkViewMsgDoubleDIRECTION.Checked = True
                Else
                    Me.chkViewMsgDoubleDIRECTION.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleN_GTD = "4") Or (blnTunerSPR_CONFIRMDDoubleN_GTD = "5") Or (blnTunerSPR_CONFIRMDDoubleN_GTD = "6") Or (blnTunerSPR_CONFIRMDDoubleN_GTD = "7") Then
                    Me.chkViewMsgDoubleN_GTD.Checked = True
                Else
                    Me.chkViewMsgDoubleN_GTD.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleVALP = "4") Or (blnTunerSPR_CONFIRMDDoubleVALP = "5") Or (blnTunerSPR_CONFIRMDDoubleVALP = "6") Or (blnTunerSPR_CONFIRMDDoubleVALP = "7") Then
                    Me.chkViewMsgDoubleVALP.Checked = True
                Else
                    Me.chkViewMsgDoubleVALP.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleSUMP = "4") Or (blnTunerSPR_CONFIRMDDoubleSUMP = "5") Or (blnTunerSPR_CONFIRMDDoubleSUMP = "6") Or (blnTunerSPR_CONFIRMDDoubleSUMP = "7") Then
                    Me.chkViewMsgDoubleSUMP.Checked = True
                Else
                    Me.chkViewMsgDoubleSUMP.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleVALK = "4") Or (blnTunerSPR_CONFIRMDDoubleVALK = "5") Or (blnTunerSPR_CONFIRMDDoubleVALK = "6") Or (blnTunerSPR_CONFIRMDDoubleVALK = "7") Then
                    Me.chkViewMsgDoubleVALK.Checked = True
                Else
                    Me.chkViewMsgDoubleVALK.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleSUMK = "4") Or (blnTunerSPR_CONFIRMDDoubleSUMK = "5") Or (blnTunerSPR_CONFIRMDDoubleSUMK = "6") Or (blnTunerSPR_CONFIRMDDoubleSUMK = "7") Then
                    Me.chkViewMsgDoubleSUMK.Checked = True
                Else
                    Me.chkViewMsgDoubleSUMK.Checked = False
                End If
            ' Only the digits whose 2 bit is set count here, so "4" and "5", checked under ADD,
            ' come out unchecked under EDIT.
            Case "EDIT"
                If (blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = "2") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = "3") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = "6") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = "7") Then
                    Me.chkViewMsgCHECK_D_END_PS.Checked = True
                Else
                    Me.chkViewMsgCHECK_D_END_PS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = "2") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = "3") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = "6") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = "7") Then
                    Me.chkViewMsgCHECK_D_CLOSE_PS.Checked = True
                Else
                    Me.chkViewMsgCHECK_D_CLOSE_PS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = "2") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = "3") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = "6") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = "7") Then
                    Me.chkViewMsgCHECK_SUMK_PS.Checked = True
                Else
                    Me.chkViewMsgCHECK_SUMK_PS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = "2") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = "3") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = "6") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = "7") Then
                    Me.chkViewMsgCHECK_D_PS.Checked = True
                Else
                    Me.chkViewMsgCHECK_D_PS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoublePS = "2") Or (blnTunerSPR_CONFIRMDDoublePS = "3") Or (blnTunerSPR_CONFIRMDDoublePS = "6") Or (blnTunerSPR_CONFIRMDDoublePS = "7") Then
                    Me.chkViewMsgDoublePS.Checked = True
                Else
                    Me.chkViewMsgDoublePS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleD_DOC = "2") Or (blnTunerSPR_CONFIRMDDoubleD_DOC = "3") Or (blnTunerSPR_CONFIRMDDoubleD_DOC = "6") Or (blnTunerSPR_CONFIRMDDoubleD_DOC = "7") Then
                    Me.chkViewMsgDoubleD_DOC.Checked = True
                Else
                    Me.chkViewMsgDoubleD_DOC.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleKODD = "2") Or (blnTunerSPR_CONFIRMDDoubleKODD = "3") Or (blnTunerSPR_CONFIRMDDoubleKODD = "6") Or (blnTunerSPR_CONFIRMDDoubleKODD = "7") Then
                    Me.chkViewMsgDoubleKODD.Checked = True
                Else
                    Me.chkViewMsgDoubleKODD.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleDIRECTION = "2") Or (blnTunerSPR_CONFIRMDDoubleDIRECTION = "3") Or (blnTunerSPR_CONFIRMDDoubleDIRECTION = "6") Or (blnTunerSPR_CONFIRMDDoubleDIRECTION = "7") Then
                    Me.chkViewMsgDoubleDIRECTION.Checked = True
                Else
                    Me.chkViewMsgDoubleDIRECTION.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleN_GTD = "2") Or (blnTunerSPR_CONFIRMDDoubleN_GTD = "3") Or (blnTunerSPR_CONFIRMDDoubleN_GTD = "6") Or (blnTunerSPR_CONFIRMDDoubleN_GTD = "7") Then
                    Me.chkViewMsgDoubleN_GTD.Checked = True
                Else
                    Me.chkViewMsgDoubleN_GTD.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleVALP = "2") Or (blnTunerSPR_CONFIRMDDoubleVALP = "3") Or (blnTunerSPR_CONFIRMDDoubleVALP = "6") Or (blnTunerSPR_CONFIRMDDoubleVALP = "7") Then
                    Me.chkViewMsgDoubleVALP.Checked = True
                Else
                    Me.chkViewMsgDoubleVALP.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleSUMP = "2") Or (blnTunerSPR_CONFIRMDDoubleSUMP = "3") Or (blnTunerSPR_CONFIRMDDoubleSUMP = "6") Or (blnTunerSPR_CONFIRMDDoubleSUMP = "7") Then
                    Me.chkViewMsgDoubleSUMP.Checked = True
                Else
                    Me.chkViewMsgDoubleSUMP.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleVALK = "2") Or (blnTunerSPR_CONFIRMDDoubleVALK = "3") Or (blnTunerSPR_CONFIRMDDoubleVALK = "6") Or (blnTunerSPR_CONFIRMDDoubleVALK = "7") Then
                    Me.chkViewMsgDoubleVALK.Checked = True
                Else
                    Me.chkViewMsgDoubleVALK.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleSUMK = "2") Or (blnTunerSPR_CONFIRMDDoubleSUMK = "3") Or (blnTunerSPR_CONFIRMDDoubleSUMK = "6") Or (blnTunerSPR_CONFIRMDDoubleSUMK = "7") Then
                    Me.chkViewMsgDoubleSUMK.Checked = True
                Else
                    Me.chkViewMsgDoubleSUMK.Checked = False
                End If
            ' The digits are listed in a different order than in the other cases, but the test is
            ' the same: odd digits from "1" to "7" tick the box.
            Case "AUTOR"
                If (blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = "1") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = "5") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = "3") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = "7") Then
                    Me.chkViewMsgCHECK_D_END_PS.Checked = True
                Else
                    Me.chkViewMsgCHECK_D_END_PS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = "1") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = "5") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = "3") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = "7") Then
                    Me.chkViewMsgCHECK_D_CLOSE_PS.Checked = True
                Else
                    Me.chkViewMsgCHECK_D_CLOSE_PS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = "1") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = "5") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = "3") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = "7") Then
                    Me.chkViewMsgCHECK_SUMK_PS.Checked = True
                Else
                    Me.chkViewMsgCHECK_SUMK_PS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = "1") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = "5") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = "3") Or (blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = "7") Then
                    Me.chkViewMsgCHECK_D_PS.Checked = True
                Else
                    Me.chkViewMsgCHECK_D_PS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoublePS = "1") Or (blnTunerSPR_CONFIRMDDoublePS = "5") Or (blnTunerSPR_CONFIRMDDoublePS = "3") Or (blnTunerSPR_CONFIRMDDoublePS = "7") Then
                    Me.chkViewMsgDoublePS.Checked = True
                Else
                    Me.chkViewMsgDoublePS.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleD_DOC = "1") Or (blnTunerSPR_CONFIRMDDoubleD_DOC = "5") Or (blnTunerSPR_CONFIRMDDoubleD_DOC = "3") Or (blnTunerSPR_CONFIRMDDoubleD_DOC = "7") Then
                    Me.chkViewMsgDoubleD_DOC.Checked = True
                Else
                    Me.chkViewMsgDoubleD_DOC.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleKODD = "1") Or (blnTunerSPR_CONFIRMDDoubleKODD = "5") Or (blnTunerSPR_CONFIRMDDoubleKODD = "3") Or (blnTunerSPR_CONFIRMDDoubleKODD = "7") Then
                    Me.chkViewMsgDoubleKODD.Checked = True
                Else
                    Me.chkViewMsgDoubleKODD.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleDIRECTION = "1") Or (blnTunerSPR_CONFIRMDDoubleDIRECTION = "5") Or (blnTunerSPR_CONFIRMDDoubleDIRECTION = "3") Or (blnTunerSPR_CONFIRMDDoubleDIRECTION = "7") Then
                    Me.chkViewMsgDoubleDIRECTION.Checked = True
                Else
                    Me.chkViewMsgDoubleDIRECTION.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleN_GTD = "1") Or (blnTunerSPR_CONFIRMDDoubleN_GTD = "5") Or (blnTunerSPR_CONFIRMDDoubleN_GTD = "3") Or (blnTunerSPR_CONFIRMDDoubleN_GTD = "7") Then
                    Me.chkViewMsgDoubleN_GTD.Checked = True
                Else
                    Me.chkViewMsgDoubleN_GTD.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleVALP = "1") Or (blnTunerSPR_CONFIRMDDoubleVALP = "5") Or (blnTunerSPR_CONFIRMDDoubleVALP = "3") Or (blnTunerSPR_CONFIRMDDoubleVALP = "7") Then
                    Me.chkViewMsgDoubleVALP.Checked = True
                Else
                    Me.chkViewMsgDoubleVALP.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleSUMP = "1") Or (blnTunerSPR_CONFIRMDDoubleSUMP = "5") Or (blnTunerSPR_CONFIRMDDoubleSUMP = "3") Or (blnTunerSPR_CONFIRMDDoubleSUMP = "7") Then
                    Me.chkViewMsgDoubleSUMP.Checked = True
                Else
                    Me.chkViewMsgDoubleSUMP.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleVALK = "1") Or (blnTunerSPR_CONFIRMDDoubleVALK = "5") Or (blnTunerSPR_CONFIRMDDoubleVALK = "3") Or (blnTunerSPR_CONFIRMDDoubleVALK = "7") Then
                    Me.chkViewMsgDoubleVALK.Checked = True
                Else
                    Me.chkViewMsgDoubleVALK.Checked = False
                End If
                If (blnTunerSPR_CONFIRMDDoubleSUMK = "1") Or (blnTunerSPR_CONFIRMDDoubleSUMK = "5") Or (blnTunerSPR_CONFIRMDDoubleSUMK = "3") Or (blnTunerSPR_CONFIRMDDoubleSUMK = "7") Then
                    Me.chkViewMsgDoubleSUMK.Checked = True
                Else
                    Me.chkViewMsgDoubleSUMK.Checked = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Puts the form in ADD mode on the settings tab before the user sees it.
    ''' </summary>
    Private Sub FrmTunerSPR_CONFIRMD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Changing SelectedIndex raises cmbMode_SelectedIndexChanged, which already fills the
        ' boxes for ADD when the index moves from its initial value.
        Me.cmbMode.SelectedIndex = 0

        ' Opens the form on the message settings page regardless of which tab the designer left
        ' selected.
        Me.TabTuner.SelectedTab = Me.TabMsg

        ' Fills the boxes even if the index was already 0 and no change event fired, so the boxes
        ' never start out blank.
        DefValueParam("ADD")
    End Sub

    ''' <summary>
    ''' Saves only the boxes as they are now, for the mode shown in cmbMode; changes made under
    ''' another mode were overwritten when the mode was switched and are not saved.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim Mode As String
        Dim Value As String = ""

        ' Maps the combo position to the mode word the same way cmbMode_SelectedIndexChanged does,
        ' so a box is saved under the mode it was loaded for.
        Select Case Me.cmbMode.SelectedIndex
            Case 0
                Mode = "ADD"
            Case 1
                Mode = "EDIT"
            Case 2
                Mode = "AUTOR"
        End Select

        ' Each setting is written under its own handler span; a failure on any one jumps to err_
        ' and skips all later settings, while the ones already written stay in the file and in
        ' memory.
        On Error GoTo err_
        ' The current stored string is passed along with the mode and the box state, so the
        ' computed value can be built from the setting as it already stands and not from the box
        ' alone.
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgCHECK_D_END_PS.Checked, blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS)
        ' Keys live in the "VK" section; the key name is the only link between this form and
        ' whatever reads the setting back, so renaming it here strands the old value in the file.
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_MSG_CHECK_D_END_PS", Value, gCCFEASETFileName)
        ' The variable is updated only after SetPrivateIni returns, so if the write raises an
        ' error the in-memory value still matches what was last saved.
        blnTunerSPR_CONFIRMDViewMsgCHECK_D_END_PS = Value
        On Error GoTo 0

        On Error GoTo err_
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgCHECK_D_CLOSE_PS.Checked, blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS)
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_MSG_CHECK_D_CLOSE_PS", Value, gCCFEASETFileName)
        blnTunerSPR_CONFIRMDViewMsgCHECK_D_CLOSE_PS = Value
        On Error GoTo 0

        On Error GoTo err_
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgCHECK_SUMK_PS.Checked, blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS)
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_MSG_CHECK_SUMK_PS", Value, gCCFEASETFileName)
        blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS = Value
        On Error GoTo 0

        On Error GoTo err_
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgCHECK_D_PS.Checked, blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS)
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_MSG_CHECK_D_PS", Value, gCCFEASETFileName)
        blnTunerSPR_CONFIRMDViewMsgCHECK_D_PS = Value
        On Error GoTo 0

        ' The duplicate-check settings use DOUBLE_CHECK key names while the message settings above
        ' use MSG; both kinds share the same save pattern.
        On Error GoTo err_
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgDoublePS.Checked, blnTunerSPR_CONFIRMDDoublePS)
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_DOUBLE_CHECK_PS", Value, gCCFEASETFileName)
        blnTunerSPR_CONFIRMDDoublePS = Value
        On Error GoTo 0

        On Error GoTo err_
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgDoubleD_DOC.Checked, blnTunerSPR_CONFIRMDDoubleD_DOC)
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_DOUBLE_CHECK_D_DOC", Value, gCCFEASETFileName)
        blnTunerSPR_CONFIRMDDoubleD_DOC = Value
        On Error GoTo 0

        On Error GoTo err_
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgDoubleKODD.Checked, blnTunerSPR_CONFIRMDDoubleKODD)
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_DOUBLE_CHECK_KODD", Value, gCCFEASETFileName)
        blnTunerSPR_CONFIRMDDoubleKODD = Value
        On Error GoTo 0

        On Error GoTo err_
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgDoubleDIRECTION.Checked, blnTunerSPR_CONFIRMDDoubleDIRECTION)
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_DOUBLE_CHECK_DIRECTION", Value, gCCFEASETFileName)
        blnTunerSPR_CONFIRMDDoubleDIRECTION = Value
        On Error GoTo 0

        On Error GoTo err_
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgDoubleN_GTD.Checked, blnTunerSPR_CONFIRMDDoubleN_GTD)
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_DOUBLE_CHECK_N_GTD", Value, gCCFEASETFileName)
        blnTunerSPR_CONFIRMDDoubleN_GTD = Value
        On Error GoTo 0

        On Error GoTo err_
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgDoubleVALP.Checked, blnTunerSPR_CONFIRMDDoubleVALP)
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_DOUBLE_CHECK_VALP", Value, gCCFEASETFileName)
        blnTunerSPR_CONFIRMDDoubleVALP = Value
        On Error GoTo 0

        On Error GoTo err_
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgDoubleSUMP.Checked, blnTunerSPR_CONFIRMDDoubleSUMP)
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_DOUBLE_CHECK_SUMP", Value, gCCFEASETFileName)
        blnTunerSPR_CONFIRMDDoubleSUMP = Value
        On Error GoTo 0

        On Error GoTo err_
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgDoubleVALK.Checked, blnTunerSPR_CONFIRMDDoubleVALK)
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_DOUBLE_CHECK_VALK", Value, gCCFEASETFileName)
        blnTunerSPR_CONFIRMDDoubleVALK = Value
        On Error GoTo 0

        On Error GoTo err_
        Value = VK.CalcValueForSave(Mode, Me.chkViewMsgDoubleSUMK.Checked, blnTunerSPR_CONFIRMDDoubleSUMK)
        SetPrivateIni("VK", "TUNER_SPR_CONFIRMD_DOUBLE_CHECK_SUMK", Value, gCCFEASETFileName)
        blnTunerSPR_CONFIRMDDoubleSUMK = Value
        On Error GoTo 0

        ' The mode name shown to the user comes from the combo box text, trimmed, wrapped in
        ' doubled quotes so the message prints it in quotation marks.
        MsgBox("Настройки для режима " & """" & Me.cmbMode.Text.Trim & """" & " сохранены.", MsgBoxStyle.Information, Me.Text)
        ' Leaving here keeps the success path from falling through into the error report below.
        Exit Sub
err_:
        ' The handler is switched off after reporting: any On Error statement clears Err, and the
        ' message would lose the cause.
        Beep()
        ' Reports the file path and the error text; which setting failed is not shown, and those
        ' before it have already been saved.
        MsgBox("Ошибка записи информации в файл " & vbNewLine & gCCFEASETFileName & vbNewLine & Err.Description, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Opens one fixed help page, looked up in the folder held by gAppSELNEZOPath under a name
    ''' built from constant parts.
    ''' </summary>
    Private Sub btnHelp_TunerSPR_CONFIRMDCheckSUMK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp_TunerSPR_CONFIRMDCheckSUMK.Click
        Dim HTMLHelpFile As String
        HTMLHelpFile = gAppSELNEZOPath & "\" & "TuneSPR_CONFIRMDCheckSUMK" & ".htm"

        ' A missing page is reported with a beep and a message naming the full path, and nothing
        ' is launched.
        If Not System.IO.File.Exists(HTMLHelpFile) Then
            Beep()
            MsgBox("Не найден файл " & HTMLHelpFile, MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        ' Only an existing file reaches VK.CheckExistExplorerandRun, which receives the full path.
        Call VK.CheckExistExplorerandRun(HTMLHelpFile)

    End Sub

    ''' <summary>
    ''' Switching mode reloads every box from the stored strings for the new mode; ticks changed but
    ''' not saved under the old mode are discarded, and an index outside 0 to 2 leaves the boxes as
    ''' they were.
    ''' </summary>
    Private Sub cmbMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMode.SelectedIndexChanged
        Select Case Me.cmbMode.SelectedIndex
            Case 0
                DefValueParam("ADD")
            Case 1
                DefValueParam("EDIT")
            Case 2
                DefValueParam("AUTOR")
        End Select

    End Sub
End Class
End Namespace
