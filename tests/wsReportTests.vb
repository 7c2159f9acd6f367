Imports System.Reflection
Imports System.Threading
Imports HRDRELIGIONRPTWS.wsReport
Imports Xunit

''' <summary>
''' Each test subscribes to a completion event, starts the async call, and then blocks in Wait until
''' the handler stores the event args in the shared completed field. xUnit builds a new instance for
''' each test, so completed starts as Nothing every time.
''' </summary>
Public Class wsReportTests
    Private ws As New wsReport()
    Private completed As Object

    Private Function Wait() As Object
        ' Polls for up to 60000 ms; if the handler never fires, the assert fails instead of
        ' hanging.
        Assert.True(SpinWait.SpinUntil(Function() completed IsNot Nothing, 60000))
        Return completed
    End Function

    <Fact>
    Public Sub HelloWorldAsync()
        AddHandler ws.HelloWorldCompleted, Sub(sender, args) completed = args
        ws.HelloWorldAsync(Nothing)
        Assert.Equal("Hello World", Wait().Result)
    End Sub

    <Fact>
    Public Sub DataFillAsync()
        AddHandler ws.DataFillCompleted, Sub(sender, args) completed = args
        ws.DataFillAsync(New DataSet(), Nothing)
        Dim e As DataFillCompletedEventArgs = Wait()
        Assert.True(e.Result)
        Assert.Equal("Islam", e.dataset.Tables("religion").Rows(2)("name"))
    End Sub

    <Fact>
    Public Sub DataFillLimitAsync()
        AddHandler ws.DataFillLimitCompleted, Sub(sender, args) completed = args
        ws.DataFillLimitAsync(New DataSet(), 2, Nothing)
        Dim e As DataFillLimitCompletedEventArgs = Wait()
        Assert.True(e.Result)
        Assert.Equal(2, e.dataset.Tables("religion").Rows.Count)
    End Sub

    <Fact>
    Public Sub FailedCallThrowsFromResult()
        ' Nothing listens on loopback port 1, so the call completes with an error rather than a
        ' result.
        ws.Url = "http://127.0.0.1:1/wsReport.asmx"
        AddHandler ws.HelloWorldCompleted, Sub(sender, args) completed = args
        ws.HelloWorldAsync(Nothing)
        Dim e As HelloWorldCompletedEventArgs = Wait()
        ' Reading Result after a failed async call rethrows the error wrapped in
        ' TargetInvocationException.
        Assert.Throws(Of TargetInvocationException)(Function() e.Result)
    End Sub
End Class
