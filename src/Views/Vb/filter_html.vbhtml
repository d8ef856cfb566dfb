@Html.Partial("_Form", "no white black full")
