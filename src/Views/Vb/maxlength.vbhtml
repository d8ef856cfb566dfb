@Html.Partial("_Form", "html text")
