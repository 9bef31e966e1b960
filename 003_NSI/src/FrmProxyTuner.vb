''' <summary>
''' Lets the user choose how the program connects: no proxy, a default proxy, or an explicitly
''' configured proxy with optional credentials. On load it copies the shared [GLOBAL].Proxy settings
''' into the radio buttons and text boxes. On Save it writes the chosen values back into
''' [GLOBAL].Proxy, then persists them through SaveInCCFEASET to the file named by
''' Common.gCCFEASETFileName. The mSaved flag connects these two steps, so the confirmation appears
''' only when every key was written. The CheckedChanged handlers enable the address, port and
''' credential fields only when they apply.
''' </summary>
Public Class FrmProxyTuner

    ''' <summary>
    ''' Set False at the start of SaveInCCFEASET and True only after its last write; btnSave_Click
    ''' reads it to decide whether to confirm.
    ''' </summary>
    Private mSaved As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Обработчики событий формы"

    ''' <summary>
    ''' Checking rbTunerProxy fires its CheckedChanged handler before the fields are filled, and
    ''' setting chkAuthorization afterwards enables the user and password boxes.
    ''' </summary>
    Private Sub FrmProxyTuner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case [GLOBAL].Proxy.Type
            Case [GLOBAL].ProxyTuner.ProxyType.WithoutProxy
                rbWithoutProxy.Checked = True
            Case [GLOBAL].ProxyTuner.ProxyType.DefaultProxy
                rbDefaultProxy.Checked = True
            Case [GLOBAL].ProxyTuner.ProxyType.TunerProxy
                rbTunerProxy.Checked = True
                txtIP.Text = [GLOBAL].Proxy.HTTP
                txtPort.Text = [GLOBAL].Proxy.Port.ToString
                chkAuthorization.Checked = [GLOBAL].Proxy.Authorization
                txtUser.Text = [GLOBAL].Proxy.User
                txtPassword.Text = [GLOBAL].Proxy.Password
            ' An unrecognised stored type shows as "without proxy" with all fields left empty.
            Case Else
                rbWithoutProxy.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' The three If blocks are independent, so if no radio button is checked, Proxy keeps its
    ''' previous values and is still saved.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If rbWithoutProxy.Checked = True Then
            [GLOBAL].Proxy.Type = [GLOBAL].ProxyTuner.ProxyType.WithoutProxy
            [GLOBAL].Proxy.HTTP = ""
            ' Port -1 marks that no explicit port applies; SaveInCCFEASET writes it as "-1".
            [GLOBAL].Proxy.Port = -1
            [GLOBAL].Proxy.Authorization = False
            [GLOBAL].Proxy.User = ""
            [GLOBAL].Proxy.Password = ""
        End If

        If rbDefaultProxy.Checked = True Then
            [GLOBAL].Proxy.Type = [GLOBAL].ProxyTuner.ProxyType.DefaultProxy
            [GLOBAL].Proxy.HTTP = ""
            [GLOBAL].Proxy.Port = -1
            [GLOBAL].Proxy.Authorization = False
            [GLOBAL].Proxy.User = ""
            [GLOBAL].Proxy.Password = ""
        End If

        If rbTunerProxy.Checked = True Then
            Dim port As Integer
            ' A port that does not parse, for example "80a" or an empty box, exits before Proxy is
            ' changed or anything is written to the file.
            If Not Integer.TryParse(txtPort.Text.Trim(), port) Then
                MsgBox("Неверно указан порт прокси-сервера.", MsgBoxStyle.Exclamation, Me.Text)
                txtPort.Focus()
                Exit Sub
            End If
            [GLOBAL].Proxy.Type = [GLOBAL].ProxyTuner.ProxyType.TunerProxy
            [GLOBAL].Proxy.HTTP = txtIP.Text.Trim()
            [GLOBAL].Proxy.Port = port
            [GLOBAL].Proxy.Authorization = chkAuthorization.Checked
            [GLOBAL].Proxy.User = txtUser.Text.Trim()
            [GLOBAL].Proxy.Password = txtPassword.Text.Trim()
        End If

        'Сохраняем выбор пользователя в файл: CCF_EA.SET
        Call SaveInCCFEASET()
        ' If saving fails, SaveInCCFEASET has already shown the error, so only success is reported
        ' here.
        If mSaved Then
            Call Common.MsgInf("Настройки прокси-сервера сохранены.", Me.Text)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Writes each Proxy field as a key under section "NSI". A write that throws stops the
    ''' remaining writes, but keys written before it stay in the file.
    ''' </summary>
    Private Sub SaveInCCFEASET()
        mSaved = False
        Try
            ' Stores the type as "0", "1" or "2"; another value skips the ProxyType key but still
            ' writes the other keys.
            Select Case [GLOBAL].Proxy.Type
                Case [GLOBAL].ProxyTuner.ProxyType.WithoutProxy
                    INIFILES.SetPrivateIni("NSI", "ProxyType", "0", Common.gCCFEASETFileName)
                Case [GLOBAL].ProxyTuner.ProxyType.DefaultProxy
                    INIFILES.SetPrivateIni("NSI", "ProxyType", "1", Common.gCCFEASETFileName)
                Case [GLOBAL].ProxyTuner.ProxyType.TunerProxy
                    INIFILES.SetPrivateIni("NSI", "ProxyType", "2", Common.gCCFEASETFileName)
            End Select

            INIFILES.SetPrivateIni("NSI", "ProxyHTTP", [GLOBAL].Proxy.HTTP, Common.gCCFEASETFileName)
            ' Written as decimal text, so port 8080 is stored as "8080".
            INIFILES.SetPrivateIni("NSI", "ProxyPort", [GLOBAL].Proxy.Port.ToString, Common.gCCFEASETFileName)
            ' Authorization is stored as "1" for True and "0" for False.
            If [GLOBAL].Proxy.Authorization = True Then
                INIFILES.SetPrivateIni("NSI", "ProxyAuthorization", "1", Common.gCCFEASETFileName)
            Else
                INIFILES.SetPrivateIni("NSI", "ProxyAuthorization", "0", Common.gCCFEASETFileName)
            End If
            INIFILES.SetPrivateIni("NSI", "ProxyUser", [GLOBAL].Proxy.User, Common.gCCFEASETFileName)
            INIFILES.SetPrivateIni("NSI", "ProxyPassword", [GLOBAL].Proxy.Password, Common.gCCFEASETFileName)
            mSaved = True

        Catch er As Exception
            Beep()
            MsgBox("Ошибка записи информации в файл " & vbCrLf & _
                        Common.gCCFEASETFileName & vbCrLf & _
                        er.ToString, MsgBoxStyle.Exclamation, _
                        "Сообщение об ошибке")
        End Try
    End Sub

#Region "Обработчики событий control-ов"

    ''' <summary>
    ''' Unchecking this button disables the credential boxes even if chkAuthorization is still
    ''' ticked.
    ''' </summary>
    Private Sub rbTunerProxy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbTunerProxy.CheckedChanged
        lbProxyIP.Enabled = rbTunerProxy.Checked
        txtIP.Enabled = rbTunerProxy.Checked
        lbProxyPort.Enabled = rbTunerProxy.Checked
        txtPort.Enabled = rbTunerProxy.Checked
        chkAuthorization.Enabled = rbTunerProxy.Checked

        If rbTunerProxy.Checked = True Then
            lbUser.Enabled = chkAuthorization.Checked
            txtUser.Enabled = chkAuthorization.Checked
            lbPassword.Enabled = chkAuthorization.Checked
            txtPassword.Enabled = chkAuthorization.Checked
        Else
            lbUser.Enabled = False
            txtUser.Enabled = False
            lbPassword.Enabled = False
            txtPassword.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This runs regardless of the radio buttons, so the credential boxes can be enabled while
    ''' chkAuthorization itself is disabled.
    ''' </summary>
    Private Sub chkAuthorization_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAuthorization.CheckedChanged
        lbUser.Enabled = chkAuthorization.Checked
        txtUser.Enabled = chkAuthorization.Checked
        lbPassword.Enabled = chkAuthorization.Checked
        txtPassword.Enabled = chkAuthorization.Checked
    End Sub

    ''' <summary>
    ''' Each text change passes the port box through Common.FiltrInputNumber before Save parses it.
    ''' </summary>
    Private Sub txtPort_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPort.TextChanged
        Call Common.FiltrInputNumber(txtPort)
    End Sub

    ''' <summary>
    ''' Enter moves from the address box to the port box, and Handled stops further processing of
    ''' the key.
    ''' </summary>
    Private Sub txtIP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtPort.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves from the user box to the password box.
    ''' </summary>
    Private Sub txtUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUser.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtPassword.Focus()
        End If
    End Sub

#End Region

End Class
