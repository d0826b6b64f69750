' Runs start.sh on port 18080 while the tests last.
Public Class Site
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(AppContext.BaseDirectory, "../../../..")
    Public ReadOnly Client As New HttpClient With {.BaseAddress = New Uri("http://127.0.0.1:18080/")}
    Private ReadOnly server As Process

    Public Sub New()
        Dim start As New ProcessStartInfo("bash", Path.Combine(Folder, "start.sh"))
        start.Environment("PORT") = "18080"
        server = Process.Start(start)
        For attempt = 1 To 180
            Try
                If Client.GetAsync("Default.aspx").Result.IsSuccessStatusCode Then Return
            Catch ex As AggregateException
            End Try
            Threading.Thread.Sleep(1000)
        Next
        Dispose()
        Throw New TimeoutException("The site did not start.")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", server.Id.ToString()).WaitForExit()
        server.WaitForExit()
    End Sub
End Class
