Partial Class _Default
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim fullThumbFile, smallThumbFile As Object, snapURL As String
        Dim oThumb As Object, lngRetval As Long, blnRet1, blnRet2 As Boolean, dllPath

        dllPath = Server.MapPath("./")

        ' define the output filename
        fullThumbFile = dllPath & "\\main-thumb.large.png"
        smallThumbFile = dllPath & "\\main-thumb.small.png"

        ' get the snapshot
        ' create the object
        oThumb = CreateObject("ACAWebThumb.ThumbMaker")


        ' define which page to snap
        snapURL = txtURL.Text
        Label1.Text = "The snapshot from:" & Server.HtmlEncode(txtURL.Text)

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

End Class
