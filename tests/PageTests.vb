''' <summary>
''' Posts the Default.aspx form to the server that the shared Site fixture starts once for the
''' class, then checks the Label2 message that comes back. Each post asks for a 120 by 90 thumbnail.
''' The tests cover a refused host, a successful snap whose images are then fetched, an unreachable
''' page and an output file that cannot be written.
''' </summary>
Public Class PageTests
    Implements IClassFixture(Of Site)

    Private ReadOnly site As Site

    Public Sub New(site As Site)
        Me.site = site
    End Sub

    <Fact>
    Public Sub SnapSavesBothPicturesAndLinksThem()
        Assert.Contains("refused", Snap("http://127.0.0.1:18080/Default.aspx"))
        Assert.Contains("<a href='main-thumb.large.png'", Snap("http://localhost:18080/Default.aspx"))
        Dim small = site.Client.GetByteArrayAsync("main-thumb.small.png").Result
        ' PNG bytes 16 to 23 hold the IHDR width and height as big-endian integers, so 0,0,0,120
        ' and 0,0,0,90 mean 120 by 90.
        Assert.Equal(New Byte() {0, 0, 0, 120, 0, 0, 0, 90}, small.Skip(16).Take(8))
        Assert.True(site.Client.GetAsync("main-thumb.large.png").Result.IsSuccessStatusCode)
    End Sub

    <Fact>
    Public Sub UnreachablePageShowsTheErrorCode()
        Assert.Matches("failed\. Error code: -?[1-9]", Snap("http://localhost:1/"))
    End Sub

    <Fact>
    Public Sub UnwritableFileShowsTheWritePermissionMessage()
        Dim large = IO.Path.Combine(site.Folder, "src", "main-thumb.large.png")
        IO.File.Delete(large)
        ' A folder with the image's name makes saving the large picture fail.
        IO.Directory.CreateDirectory(large)
        Try
            Assert.Contains("WRITE permission", Snap("http://localhost:18080/Default.aspx"))
        Finally
            IO.Directory.Delete(large)
        End Try
    End Sub

    Private Function Snap(url As String) As String
        Dim fields As New Dictionary(Of String, String) From {{"txtURL", url}, {"txtWidth", "120"}, {"txtHeight", "90"}, {"Button1", "Snap"}}
        ' Copies the page's ASP.NET hidden fields, whose names start with two underscores, so the
        ' post carries the page's current state.
        For Each hidden As Match In Regex.Matches(site.Client.GetStringAsync("Default.aspx").Result, "name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            fields(hidden.Groups(1).Value) = hidden.Groups(2).Value
        Next
        Dim reply = site.Client.PostAsync("Default.aspx", New Net.Http.FormUrlEncodedContent(fields)).Result.Content.ReadAsStringAsync().Result
        ' A failed match gives an empty string, so a page without Label2 makes the callers'
        ' assertions fail.
        Return Regex.Match(reply, "<span id=""Label2"">(.*?)</span>", RegexOptions.Singleline).Groups(1).Value
    End Function
End Class
