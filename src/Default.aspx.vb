Partial Class _Default
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim fullThumbFile, smallThumbFile As Object, snapURL As String
        Dim oThumb As Object, lngRetval As Long, blnRet1, blnRet2 As Boolean, folder

        folder = Server.MapPath("./")

        ' define the output filename
        fullThumbFile = folder & "\main-thumb.large.png"
        smallThumbFile = folder & "\main-thumb.small.png"

        ' get the snapshot
        ' create the object
        oThumb = CreateObject("ACAWebThumb.ThumbMaker")


        ' define which page to snap
        snapURL = txtURL.Text
        Label1.Text = "The snapshot from:" & Server.HtmlEncode(txtURL.Text)
        If IsInternal(snapURL) Then
            Label2.Text = "<b>Error</b>: Snap from " & Server.HtmlEncode(snapURL) & " refused: internal address.<br>"
            Exit Sub
        End If

        ' make the snapshot
        oThumb.SetURL(snapURL)

        ' Start the snapshot process
        lngRetval = oThumb.StartSnap
        If 0 = lngRetval Then
            ' saves the result to a PNG file, this function returns a TRUE/FALSE value indicate success/failure of saving.
            blnRet1 = oThumb.SaveImage(fullThumbFile)

            ' for regen small thumbnail
            oThumb.SetThumbSize(txtWidth.Text, txtHeight.Text, 0)
            blnRet2 = oThumb.SaveImage(smallThumbFile)


            If blnRet1 And blnRet2 Then
                Label2.Text = "<a href='main-thumb.large.png' target='_blank'><img src='main-thumb.small.png' border=1><br><br>Click here for larger preview</a>"
            Else
                Label2.Text = "<font color=#ff0000><b>Error:</b></font> Can't save the snapshot to folder <font color=#ff0000><I>" + fullThumbFile + " or " + smallThumbFile + "</I></font>. Please make sure the script has the <font color=#ff0000><b>WRITE permission</b></font> in this folder."
            End If

        Else
            ' error occured
            Label2.Text = "<b>Error</b>: Snap from " & Server.HtmlEncode(snapURL) & " failed. Error code: " & lngRetval & "<br>"
        End If


    End Sub

    ' true for an address on this machine or a private network, unless its host is SNAP_LOCAL_HOST
    Private Function IsInternal(ByVal url As String) As Boolean
        Dim oUri As Uri = Nothing
        If Not Uri.TryCreate(url, UriKind.Absolute, oUri) AndAlso Not Uri.TryCreate("http://" & url, UriKind.Absolute, oUri) Then Return False
        If oUri.Host = "" Then Return True
        If oUri.Host = Environ("SNAP_LOCAL_HOST") Then Return False
        Try
            For Each address In Net.Dns.GetHostAddresses(oUri.DnsSafeHost)
                Dim b = address.GetAddressBytes
                If b(0) = 0 Or b(0) = 127 Or b(0) = 10 Or b(0) = 169 And b(1) = 254 Or b(0) = 172 And b(1) >> 4 = 1 Or b(0) = 192 And b(1) = 168 Or b(0) >= &HFC Then Return True
            Next
        Catch ex As Net.Sockets.SocketException
        End Try
        Return False
    End Function

End Class
