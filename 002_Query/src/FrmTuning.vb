''' <summary>
''' Settings dialog for report preview and an optional cap on the number of returned records. Load
''' copies gPreviewEnabled and gMaxCount into the controls. The radio-button handlers enable the
''' checkbox only while preview is on, and the checkbox in turn enables the up-down. Saving
''' validates the cap, writes both values to the REPORTS section of the INI file named by
''' gCCFEASETFileName, and updates the globals so later code sees the new values at once. A stored
''' MaxCount of 0 means no cap.
''' </summary>
Public Class FrmTuning

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub ChkMaxCount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkMaxCount.CheckedChanged

        ' The up-down is editable only when preview is on (which enables the checkbox) and the
        ' checkbox is ticked.
        Me.UpDownMaxCount.Enabled = Me.ChkMaxCount.Enabled And Me.ChkMaxCount.Checked

    End Sub

    Private Sub BtnSaveAndExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSaveAndExit.Click

        ' Validation runs only when the cap will actually be saved; otherwise the up-down text is
        ' ignored and 0 is stored.
        If Me.rbPreviewEnabled_ON.Checked And Me.ChkMaxCount.Checked Then

            If Me.UpDownMaxCount.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Укажите максимальное число возвращаемых записей.", 48, Me.Text)
                Me.UpDownMaxCount.Focus()
                Exit Sub
            Else
                ' CInt throws on non-numeric text such as "abc", and the Catch below reports it.
                ' "0" fails the lower bound and "10001" fails the upper, so only 1 to 10000 gets
                ' through.
                Try
                    If CInt(Me.UpDownMaxCount.Text) <= 0 Then
                        Beep()
                        MsgBox("Укажите значение > 0 для максимального числа возвращаемых записей.", 48, Me.Text)
                        Me.UpDownMaxCount.Focus()
                        Exit Sub
                    End If
                    If CInt(Me.UpDownMaxCount.Text) > 10000 Then
                        Beep()
                        MsgBox("Укажите значение не более 10000 для максимального числа возвращаемых записей.", 48, Me.Text)
                        Me.UpDownMaxCount.Focus()
                        Exit Sub
                    End If
                Catch ex As Exception
                    Beep()
                    MsgBox("Неверно указано максимальное число возвращаемых записей.", 48, Me.Text)
                    Me.UpDownMaxCount.Focus()
                    Exit Sub
                End Try
            End If
        End If

        ' Any state other than preview ON is saved as 0.
        gPreviewEnabled = 0
        If Me.rbPreviewEnabled_ON.Checked Then
            gPreviewEnabled = 1
        End If
        SetPrivateIni("REPORTS", "PreviewEnabled", gPreviewEnabled.ToString, gCCFEASETFileName)

        ' Example: with preview OFF, a ticked checkbox and "500" typed, "0" is written and
        ' gMaxCount becomes 0.
        If Me.rbPreviewEnabled_ON.Checked And Me.ChkMaxCount.Checked Then
            SetPrivateIni("REPORTS", "MaxCount", Me.UpDownMaxCount.Text.Trim, gCCFEASETFileName)
            ' CInt cannot fail here because the same text passed validation above.
            gMaxCount = CInt(Me.UpDownMaxCount.Text.Trim)
        Else
            SetPrivateIni("REPORTS", "MaxCount", "0", gCCFEASETFileName)
            gMaxCount = 0
        End If

        MsgBox("Настройки сохранены.", MsgBoxStyle.Information, Me.Text)

    End Sub

    Private Sub FrmTuning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any stored value other than 1 selects OFF.
        If gPreviewEnabled = 1 Then
            Me.rbPreviewEnabled_ON.Checked = True
            Me.rbPreviewEnabled_OFF.Checked = False
        Else
            Me.rbPreviewEnabled_ON.Checked = False
            Me.rbPreviewEnabled_OFF.Checked = True
        End If
        If gMaxCount = 0 Then
            Me.ChkMaxCount.Checked = False
            ' With no cap, "1" is shown so the field holds a valid value if the user ticks the
            ' checkbox later.
            Me.UpDownMaxCount.Text = "1"
        Else
            Me.ChkMaxCount.Checked = True
            Me.UpDownMaxCount.Text = gMaxCount.ToString
        End If

    End Sub

    Private Sub rbPreviewEnabled_ON_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPreviewEnabled_ON.CheckedChanged

        Me.ChkMaxCount.Enabled = Me.rbPreviewEnabled_ON.Checked
        Me.UpDownMaxCount.Enabled = Me.ChkMaxCount.Enabled And Me.ChkMaxCount.Checked

    End Sub

    Private Sub rbPreviewEnabled_OFF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPreviewEnabled_OFF.CheckedChanged

        ' Mirrors the ON handler, so the enabled state stays correct whichever radio button raises
        ' the event.
        Me.ChkMaxCount.Enabled = Not (Me.rbPreviewEnabled_OFF.Checked)
        Me.UpDownMaxCount.Enabled = Me.ChkMaxCount.Enabled And Me.ChkMaxCount.Checked

    End Sub

End Class
