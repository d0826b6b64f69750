Public Class PageTests
    Implements IClassFixture(Of Site)

    Private ReadOnly site As Site

    Public Sub New(site As Site)
        Me.site = site
    End Sub

    <Fact>
    Public Sub PageShowsTheForm()
        Dim page = site.Client.GetStringAsync("Default.aspx").Result
        For Each id In {"form1", "txtURL", "txtWidth", "txtHeight", "Button1", "Label1", "Label2"}
            Assert.Contains("id=""" & id & """", page)
        Next
    End Sub
End Class
