@Html.Partial("Default_Vb")
