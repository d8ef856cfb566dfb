@Using Html.BeginForm()
    If Model IsNot Nothing AndAlso Model = "" Then
        @Html.TextBox("SelectType")
    ElseIf Model IsNot Nothing Then
        @Html.DropDownList("SelectType", New SelectList(CStr(Model).Split(" "c)))
    End If
    For Each editor As String In {"Editor", "Editor1", "Editor2", "Editor3", "Editor4"}
        @Html.Raw(ViewData(editor))
    Next
    @<input type="submit" value="Submit" />
End Using
<pre>@ViewData("EditorContent")</pre>
@Html.Raw(ViewData("SecStr"))
