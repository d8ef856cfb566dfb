@Using Html.BeginForm("autoheight", "Vb", FormMethod.Get)
    @Html.DropDownList("mode", New SelectList({"auto", "width", "height", "both", "no"}, ViewData("SelectType")))
    @<input type="submit" value="Show" />
End Using
@Html.Raw(ViewData("Editor"))
