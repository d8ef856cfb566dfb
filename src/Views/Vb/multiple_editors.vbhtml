@Using Html.BeginForm()
    @Html.Raw(ViewData("Editor1"))
    @Html.Raw(ViewData("Editor2"))
    @<input type="submit" value="Submit" />
End Using
@Html.Raw(ViewData("EditorContent"))
