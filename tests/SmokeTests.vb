''' <summary>
''' Checks that DialogAnswer answers a MsgBox with the given result and records the prompt it
''' showed.
''' </summary>
Public Class SmokeTests
    <Fact>
    Public Sub MessageBoxIsAnswered()
        Using answer As New DialogAnswer(DialogResult.No)
            Dim r = MsgBox("Вопрос?", MsgBoxStyle.YesNo)
            Assert.Equal(MsgBoxResult.No, r)
            Assert.Equal("Вопрос?", answer.Texts(0))
        End Using
    End Sub
End Class
