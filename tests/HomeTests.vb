Imports Xunit

Public Class HomeTests
    <Fact>
    Public Sub StartPageListsTheVbPages()
        Dim page = GetPage("/")
        For Each action In {"toolbar_editor", "autoheight", "security", "watermark", "output_xhtml"}
            Assert.Contains("href=""/Vb/" & action & """", page)
        Next
    End Sub

    <Fact>
    Public Sub CsStartPageOpens()
        Assert.Contains("href=""/Vb/toolbar_editor""", GetPage("/Home/Default_Cs"))
    End Sub

    <Fact>
    Public Sub ToolbarEditorHoldsTypeHere()
        Assert.Contains("<textarea name=""Editor1"" id=""Editor1"" style=""height:420px;"">Type here</textarea>", GetPage("/Vb/toolbar_editor"))
    End Sub
End Class
