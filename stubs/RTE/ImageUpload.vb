' Stand-in for the RTE editor component of the product's maker, which cannot be had here:
' an image posted for the editor, watermarked as the UploadImage handlers say and stored in the gallery.
Imports System.Drawing
Imports System.IO

Partial Public Class Editor
    ''' <summary>
    ''' When the request carries an image for this editor (field "name_image"), raises UploadImage, draws
    ''' the watermarks the handlers give onto it, stores it in the gallery's StoragePath of the editor's
    ''' policy and adds an img of it to Text.
    ''' </summary>
    Public Sub MvcInit()
        Dim upload = _context.Request.Files(_name & "_image")
        If upload Is Nothing OrElse upload.ContentLength = 0 Then Return
        Dim args As New UploadImageEventArgs
        RaiseEvent UploadImage(Me, args)
        If _security Is Nothing Then LoadConfigFile()
        Dim gallery = _security.GetItems("Gallery", False, True)(0).StoragePath
        Dim fileName = Path.GetFileName(upload.FileName)
        Using source = Image.FromStream(upload.InputStream), picture As New Bitmap(source)
            If args.DrawWatermarks Then
                Using g = Graphics.FromImage(picture)
                    For Each w In args.Watermarks.Where(Function(m) picture.Width >= m.MinWidth AndAlso picture.Height >= m.MinHeight)
                        g.DrawImage(w.Image, Place(w.XAlign, picture.Width, w.Image.Width) + w.XOffset, Place(w.YAlign, picture.Height, w.Image.Height) + w.YOffset, w.Image.Width, w.Image.Height)
                    Next
                End Using
            End If
            Dim folder = _context.Server.MapPath(gallery)
            Directory.CreateDirectory(folder)
            picture.Save(Path.Combine(folder, fileName), source.RawFormat)
        End Using
        Text &= "<img src=""" & gallery & "/" & Uri.EscapeDataString(fileName) & """ />"
    End Sub

    ' Where a watermark of the given size starts in an image of the given size: left/top, center/middle or right/bottom.
    Private Shared Function Place(ByVal align As String, ByVal outer As Integer, ByVal inner As Integer) As Integer
        Select Case align.ToLowerInvariant()
            Case "right", "bottom" : Return outer - inner
            Case "center", "middle" : Return (outer - inner) \ 2
            Case Else : Return 0
        End Select
    End Function
End Class
