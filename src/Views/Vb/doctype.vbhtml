@Html.Partial("_Form", "HTML4 HTML5 XHTML")
