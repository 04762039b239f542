Public Class AboutBox1Tests
    ' Mono aborts at exit when the runner's exit watchdog starts the first threading timer while
    ' the runtime shuts down: one started here takes that first start.
    Private Shared ReadOnly TimerStarted As Task = Task.Delay(1)

    <Fact>
    Public Sub OKClosesTheBox()
        Dim box As New AboutBox1
        box.Show()
        box.AcceptButton.PerformClick()
        Assert.True(box.IsDisposed)
    End Sub
End Class
