Imports System.Drawing
Imports System.IO
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

Public Class WatermarkTests
    ''' <summary>Posts a white PNG of the given size with a watermark text and reads back the stored image.</summary>
    Private Shared Function Upload(ByVal width As Integer, ByVal height As Integer, ByVal name As String) As Bitmap
        Dim png As New MemoryStream
        Using picture As New Bitmap(width, height), g = Graphics.FromImage(picture)
            g.Clear(Color.White)
            picture.Save(png, Imaging.ImageFormat.Png)
        End Using
        ' The watermark text goes in txt_watermark and the image in Editor1_image, the editor's
        ' name plus "_image", which is the field the upload is read from.
        Dim form As New MultipartFormDataContent From {{New StringContent("Watermark"), "txt_watermark"}, {New ByteArrayContent(png.ToArray()), "Editor1_image", name}}
        Dim html = Send(New HttpRequestMessage(HttpMethod.Post, "/Vb/watermark") With {.Content = form})
        ' The stored path is taken from the textarea, where the appended img tag appears
        ' HTML-encoded.
        Dim stored = Regex.Match(html, "&lt;img src=&quot;(/uploads/default/" & name & ")&quot; /&gt;</textarea>").Groups(1).Value
        Return New Bitmap(Client.GetStreamAsync(stored).Result)
    End Function

    ''' <summary>
    ''' Returns true as soon as any pixel in the area differs from pure white, so untouched parts of
    ''' the white upload read as unmarked.
    ''' </summary>
    Private Shared Function Marked(ByVal picture As Bitmap, ByVal area As Rectangle) As Boolean
        For x = area.Left To area.Right - 1
            For y = area.Top To area.Bottom - 1
                If picture.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub LargeImageIsStoredWithTheTextAtItsLowerRight()
        Dim stored = Upload(600, 400, "large.png")
        Assert.Equal(New Size(600, 400), stored.Size)
        ' Only the lower right area, x 400 to 589 and y 300 to 389, must carry marks, while the
        ' upper left quarter must stay white.
        Assert.True(Marked(stored, New Rectangle(400, 300, 190, 90)))
        Assert.False(Marked(stored, New Rectangle(0, 0, 300, 200)))
    End Sub

    <Fact>
    Public Sub SmallImageIsStoredUnchanged()
        ' A 300 by 200 upload must come back entirely white, so no watermark is drawn at this
        ' size.
        Assert.False(Marked(Upload(300, 200, "small.png"), New Rectangle(0, 0, 300, 200)))
    End Sub
End Class
