@Html.Partial("_Form", "abs rel")
