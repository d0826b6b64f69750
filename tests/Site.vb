' Runs start.sh while the tests last.
Public Class Site
    Implements IDisposable

    Public ReadOnly Folder As String = IO.Path.Combine(AppContext.BaseDirectory, "../../../..")
    ''' <summary>
    ''' Its host and port must match the PORT given to start.sh below, and the tests' relative paths
    ''' resolve against it.
    ''' </summary>
    Public ReadOnly Client As New Net.Http.HttpClient With {.BaseAddress = New Uri("http://127.0.0.1:18080/")}
    Private ReadOnly server As Process

    Public Sub New()
        Dim start As New ProcessStartInfo("bash", IO.Path.Combine(Folder, "start.sh"))
        start.Environment("PORT") = "18080"
        start.Environment("SNAP_LOCAL_HOST") = "localhost"
        server = Process.Start(start)
        ' Polls up to 180 times, a second apart, and ignores connection errors; if no poll
        ' succeeds, the constructor still returns.
        For attempt = 1 To 180
            Try
                If Client.GetAsync("Default.aspx").Result.IsSuccessStatusCode Then Return
            Catch ex As AggregateException
            End Try
            Threading.Thread.Sleep(1000)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Process.Start("kill", server.Id.ToString()).WaitForExit()
        server.WaitForExit()
    End Sub
End Class
