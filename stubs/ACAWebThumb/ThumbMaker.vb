' Stand-in for the ACAWebThumb.ThumbMaker COM component: it fetches the page but saves blank PNGs.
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
            Using client As New Net.WebClient
                client.DownloadData(url)
            End Using
            Return 0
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
            Using picture As New Drawing.Bitmap(width, height), stream As New IO.FileStream(file, IO.FileMode.Create)
                picture.Save(stream, Drawing.Imaging.ImageFormat.Png)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
