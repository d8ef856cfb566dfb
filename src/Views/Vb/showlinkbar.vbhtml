@Html.Partial("_Form", "yes no")
