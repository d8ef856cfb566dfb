@Using Html.BeginForm("watermark", "Vb", FormMethod.Post, New With {.enctype = "multipart/form-data"})
    @Html.TextBox("txt_watermark")
    @<input type="file" name="Editor1_image" accept="image/*" />
    @Html.Raw(ViewData("Editor"))
    @<input type="submit" value="Upload" />
End Using
