' Stand-in for the ACAWebThumb.ThumbMaker COM component, which renders web pages to pictures.
' It fetches the page over HTTP but renders nothing: SaveImage writes a blank PNG of the current size.
<Runtime.InteropServices.ProgId("ACAWebThumb.ThumbMaker")>
Public Class ThumbMaker
    Private url As String
    Private width As Integer = 1024
    Private height As Integer = 768

    Public Sub SetURL(url As String)
        Me.url = url
    End Sub

    Public Function StartSnap() As Long
        Try
            Using client As New WebClient
                client.DownloadData(url)
            End Using
            Return 0
        Catch ex As WebException
            Return ex.Status
        Catch ex As Exception
            Return ex.HResult
        End Try
    End Function

    Public Sub SetThumbSize(width As Integer, height As Integer, thumbOption As Integer)
        Me.width = width
        Me.height = height
    End Sub

    Public Function SaveImage(file As String) As Boolean
        Try
            Using picture As New Bitmap(width, height), stream As New FileStream(file, FileMode.Create)
                picture.Save(stream, Imaging.ImageFormat.Png)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
