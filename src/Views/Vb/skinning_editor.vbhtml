@Using Html.BeginForm("skinning_editor", "Vb", FormMethod.Get)
    @Html.TextBox("skin", Request.QueryString("skin"))
    @Html.TextBox("toolbar", Request.QueryString("toolbar"))
    @Html.DropDownList("itemlist", New SelectList({"0", "1", "2", "3"}, Request.QueryString("itemlist")))
    @<input type="submit" value="Show" />
End Using
@Html.Raw(ViewData("Editor"))
