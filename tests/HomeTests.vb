Imports Xunit

Public Class HomeTests
    <Fact>
    Public Sub StartPageListsTheVbPages()
        ' The start page at "/" must link to each of these Vb pages.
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
        Dim html = GetPage("/Vb/toolbar_editor")
        ' The editor must render with only a height in its style and "Type here" as its text.
        Assert.Contains("<textarea name=""Editor1"" id=""Editor1"" style=""height:420px;""", html)
        Assert.Contains(">Type here</textarea>", html)
    End Sub
End Class
