Imports System.Reflection
<Assembly: DialogGuard>

''' <summary>
''' Answers the message boxes and dialogs that the code under test opens, as a user would: a timer on the test's
''' thread finds each new modal form among Application.OpenForms and gives it the next answer in turn, either a
''' DialogResult (a message box's button) or an action on the form (fill its controls, press its button).
''' A dialog beyond the given answers is closed with Cancel, so that no test waits for ever.
''' </summary>
Public Class DialogAnswer
    Implements IDisposable

    Private ReadOnly answers As New Queue(Of Object)
    Private ReadOnly seen As New HashSet(Of Form)
    Private WithEvents timer As New Timer With {.Interval = 100}
    ''' <summary>The text of each dialog answered, in order (a message box's message, else the form's caption).</summary>
    Public ReadOnly Texts As New List(Of String)

    Public Sub New(ParamArray given() As Object)
        For Each a As Object In given
            answers.Enqueue(a)
        Next
        timer.Start()
    End Sub

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f) Then
                seen.Add(f)
                Texts.Add(TextOf(f))
                Dim answer As Object = If(answers.Count > 0, answers.Dequeue(), DialogResult.Cancel)
                If TypeOf answer Is DialogResult Then
                    f.DialogResult = CType(answer, DialogResult)
                Else
                    ' Posted, so that a message box the action opens is answered too (the timer does not tick inside its own Tick).
                    f.BeginInvoke(CType(answer, Action(Of Form)), f)
                End If
                Exit For
            End If
        Next
    End Sub

    Private Shared Function TextOf(f As Form) As String
        Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If field IsNot Nothing Then Return CStr(field.GetValue(f))
        Return f.Text
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        timer.Dispose()
    End Sub
End Class

''' <summary>
''' Closes, with Cancel, a dialog that no test answers within 30 seconds, so that one test's unanswered message box
''' fails that test instead of stopping the whole run; the text goes to the console.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly)>
Public Class DialogGuardAttribute
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Private Shared guard As Threading.Thread

    Public Overrides Sub Before(methodUnderTest As MethodInfo)
        If guard IsNot Nothing Then Return
        guard = New Threading.Thread(AddressOf Watch) With {.IsBackground = True}
        guard.Start()
    End Sub

    Private Shared Sub Watch()
        Dim since As New Dictionary(Of Form, Date)
        Do
            Threading.Thread.Sleep(1000)
            Try
                For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                    If Not (f.Modal AndAlso f.Visible) Then Continue For
                    If Not since.ContainsKey(f) Then since(f) = Date.Now
                    If (Date.Now - since(f)).TotalSeconds > 30 Then
                        Console.WriteLine("Unanswered dialog closed: " & f.Text)
                        f.BeginInvoke(New Action(Sub() f.DialogResult = DialogResult.Cancel))
                        since(f) = Date.MaxValue.AddDays(-1)
                    End If
                Next
            Catch ex As InvalidOperationException
            End Try
        Loop
    End Sub
End Class
