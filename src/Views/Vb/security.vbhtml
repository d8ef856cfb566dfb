@Html.Partial("_Form", "Administrators Members Guest John Mary Tim")
