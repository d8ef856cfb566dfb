@Html.Partial("_Form", "Disabled Paste PasteText PasteWord ConfirmWord")
