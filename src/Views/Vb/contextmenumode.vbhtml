@Html.Partial("_Form", "Minimal Simple")
