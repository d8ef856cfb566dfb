<ul>
@For Each action As String In GetType(rtedemo.rtedemo.Controllers.VbController).GetMethods().Where(Function(m) m.ReturnType Is GetType(ActionResult)).Select(Function(m) m.Name).Distinct()
    @<li>@Html.ActionLink(action, action, "Vb")</li>
Next
</ul>
