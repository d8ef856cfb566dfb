@Html.Partial("_Form", "")
