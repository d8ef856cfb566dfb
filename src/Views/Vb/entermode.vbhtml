@Html.Partial("_Form", "p br div")
