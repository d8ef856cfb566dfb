@Html.Partial("_Form", "b span")
