@Html.Partial("_Form")
