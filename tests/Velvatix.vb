Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' What the VELVATIX tests share: the program's members reached by name, the log-on as VK.AppMain does it, the main
''' window behind the licence check, and SQL over the program's own connection. (Named VelvatixShared: a module
''' Velvatix would hide the program's namespace VELVATIX, names being alike but for case.)
''' </summary>
Friend Module VelvatixShared
    Friend ReadOnly App As Assembly = GetType(VELVATIX.FrmMain).Assembly

    ' The program's modules are not public: their members are reached by name.
    Friend Function Run(moduleName As String, method As String, ParamArray args() As Object) As Object
        Return App.GetType(moduleName, True).GetMethod(method).Invoke(Nothing, args)
    End Function

    Friend Sub SetGlobal(name As String, value As Object)
        App.GetType("GLOBAL", True).GetField(name).SetValue(Nothing, value)
    End Sub

    Friend Function GetGlobal(name As String) As Object
        Return App.GetType("GLOBAL", True).GetField(name).GetValue(Nothing)
    End Function

    ''' <summary>
    ''' The log-on as VK.AppMain does it: SELNEZO.INI, the user's check, the connection string; with a settings file
    ''' it is read too, and the regional number settings are checked when asked.
    ''' </summary>
    Friend Sub Logon(user As String, password As String, Optional setFile As String = Nothing, Optional numbers As Boolean = False)
        SetGlobal("gCCFEAINIFileName", CStr(Run("VELVATIX.INIFILES", "WindowsDirectory")) & "\SELNEZO.INI")
        If setFile IsNot Nothing Then SetGlobal("gCCFEASETFileName", setFile)
        SetGlobal("gAppUserName", user)
        SetGlobal("gAppUserPassword", password)
        Assert.Equal(0, CInt(Run("Common", "ReadCCFEAINI")))
        If setFile IsNot Nothing Then Run("Common", "ReadCCFEASET")
        Assert.Equal(0, CInt(Run("Common", "CheckSecurity")))
        Run("Common", "MakeConnectionString")
        If numbers Then Assert.True(CBool(Run("Common", "CheckNumbersOptions")))
    End Sub

    ' FrmMain loads as the program shows it: its licence check refuses both participants (each refusal a
    ' message box, answered here) and it stays without a participant.
    Friend Function ShowMain() As VELVATIX.FrmMain
        Dim main As New VELVATIX.FrmMain
        Using answer As New DialogAnswer()
            main.Show()
            Application.DoEvents()
        End Using
        Return main
    End Function

    ' Participant 1 in FrmMain's participant combos, as Load_CmbResidents lists a participant whose key passed the check.
    Friend Sub ChooseParticipant(Optional name As String = "ООО ""Первый экспортёр""")
        VELVATIX.FrmMain.FCmbResidents.Items.Clear()
        VELVATIX.FrmMain.FCmbRESIDENT_ID.Items.Clear()
        VELVATIX.FrmMain.FCmbResidents.Items.Add(name)
        VELVATIX.FrmMain.FCmbRESIDENT_ID.Items.Add(1)
        VELVATIX.FrmMain.FCmbResidents.SelectedIndex = 0
        VELVATIX.FrmMain.FCmbRESIDENT_ID.SelectedIndex = 0
    End Sub

    Friend Function Find(Of T As Control)(form As Control, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ' A menu item of a form (the designer's WithEvents members are properties).
    Friend Function Menu(form As Form, name As String) As MenuItem
        Dim p As PropertyInfo = form.GetType().GetProperty(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance)
        If p IsNot Nothing Then Return CType(p.GetValue(form), MenuItem)
        Return CType(form.GetType().GetField(name, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), MenuItem)
    End Function

    ' The last report window with this caption.
    Friend Function ReportWindow(caption As String) As Form
        Return Application.OpenForms.Cast(Of Form)().Last(Function(f) TypeOf f Is VELVATIX.FrmReportViewer AndAlso f.Text = caption)
    End Function

    ' An action on a dialog, run from the dialog's own message loop so that the boxes it opens are answered.
    Friend Function Later(ByVal act As Action(Of Form)) As Action(Of Form)
        Return Sub(f As Form) f.BeginInvoke(New MethodInvoker(Sub() act(f)))
    End Function

    ' A query over the program's connection (@p0, @p1 ... take the values).
    Friend Function Query(sql As String, ParamArray args() As Object) As DataTable
        Dim cmd As New SqlCommand(sql, CType(GetGlobal("gConString"), SqlConnection))
        For i As Integer = 0 To args.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, args(i))
        Next
        Dim t As New DataTable
        Try
            Call New SqlDataAdapter(cmd).Fill(t)
        Finally
            cmd.Connection.Close()
        End Try
        Return t
    End Function

    ' A statement over the program's connection; the rows it touched.
    Friend Function Sql(text As String) As Integer
        Dim con As SqlConnection = CType(GetGlobal("gConString"), SqlConnection)
        Try
            con.Open()
            Return New SqlCommand(text, con).ExecuteNonQuery()
        Finally
            con.Close()
        End Try
    End Function
End Module
