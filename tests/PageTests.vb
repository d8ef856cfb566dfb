Imports Xunit

Public Class PageTests
    ''' <summary>
    ''' Each page is fetched once and must contain every fragment. Adjacent fragments, such as style
    ''' then data-skin then data-toolbar, also require those attributes to sit next to each other in
    ''' that order.
    ''' </summary>
    <Theory>
    <InlineData("custom_buttons", "//{mybutton1}""")>
    <InlineData("custom_buttons2", "//{mydialog1}""")>
    <InlineData("custom_css", "data-contentcss=""/Content/forecolor.css""")>
    <InlineData("dialog_editor", ">Type here</textarea>")>
    <InlineData("showrulers", "data-showrulers=""True""")>
    <InlineData("table_support", "name=""Editor1""")>
    <InlineData("noneditable_contents", "name=""Editor1""")>
    <InlineData("mswordcleanup", "name=""Editor1""")>
    <InlineData("capture_save", ">Type here</textarea>")>
    <InlineData("select_image", "name=""Editor1""")>
    <InlineData("select_file", "name=""Editor1""")>
    <InlineData("javascript_api", "style=""width:600px;height:300px;"" data-skin=""smartgray"" data-toolbar=""minimal""")>
    <InlineData("multi_editor", "style=""width:500px;height:300px;"" data-skin=""smartsilver"" data-toolbar=""forum""")>
    <InlineData("switch_editor", "style=""width:750px;height:360px;""")>
    <InlineData("jquery_tabs", "data-skin=""office2003blue""", "id=""Editor2"" style=""width:640px;height:300px;"" data-skin=""smartblue""", "data-skin=""officexpsilver"" data-toolbar=""email""", ">Tab # 3 content</textarea>")>
    <InlineData("simple_editor", "data-skin=""officexpsilver"" data-toolbar=""minimal""", "data-skin=""officexpblue""", "data-skin=""office2003silver2"" data-toolbar=""forum""", "id=""Editor4"" style=""height:200px;"" data-skin=""office2003blue"" data-toolbar=""light""")>
    <InlineData("multiple_editors", "id=""Editor1"" style=""width:750px;height:300px;"" data-skin=""smartblue""", "id=""Editor2"" style=""width:750px;height:300px;"" data-skin=""smartsilver""")>
    <InlineData("readonly_editor", "readonly=""readonly""", ">This is a readonly editor.</textarea>")>
    <InlineData("populate_menu", "data-toolbaritems=""{styles,fontname,fontsize}{mydropdownlink,mydropdowncodesnippet}"" data-contentcss=""/Content/dynamicstyles.css""")>
    <InlineData("onpaste", "data-pastemode=""Default""")>
    <InlineData("autoheight", "data-resizemode=""Auto""")>
    <InlineData("autoheight?mode=both", "<option selected=""selected"">both</option>", "data-resizemode=""ResizeBoth""")>
    <InlineData("skinning_editor", "data-skin=""office2007blue""")>
    <InlineData("skinning_editor?skin=smartblue&toolbar=email&itemlist=1", "data-skin=""smartblue"" data-toolbar=""email"" data-toolbaritems=""{fullscreen,undo,redo,find}")>
    Public Sub PageShowsItsSettings(ByVal page As String, ByVal ParamArray expected As String())
        ' A query string can choose settings on a GET: mode=both must select the "both" option and
        ' give ResizeBoth.
        Dim html = GetPage("/Vb/" & page)
        For Each part In expected
            Assert.Contains(part, html)
        Next
    End Sub

    ''' <summary>
    ''' A posted SelectType must show up both as the setting's data attribute and as the selected
    ''' choice on the page.
    ''' </summary>
    <Theory>
    <InlineData("contextmenumode", "Minimal", "data-contextmenumode=""Minimal""")>
    <InlineData("custom_css", "/Content/dynamicstyles.css", "data-contentcss=""/Content/dynamicstyles.css""")>
    <InlineData("entermode", "br", "data-enterkeytag=""BR""")>
    <InlineData("localization", "de", "data-language=""de""")>
    <InlineData("maxlength", "html", "data-maxhtmllength=""100""")>
    <InlineData("maxlength", "text", "data-maxtextlength=""100""")>
    <InlineData("onpaste", "ConfirmWord", "data-pastemode=""ConfirmWord""")>
    <InlineData("showlinkbar", "no", "data-showlinkbar=""False""")>
    <InlineData("format_bold", "b", "data-format_bold=""&lt;b>""")>
    Public Sub PostedChoiceIsSetAndSelected(ByVal page As String, ByVal choice As String, ByVal expected As String)
        ' The format_bold case expects "<" encoded but ">" left as it is, which matches attribute
        ' encoding.
        Dim html = Post("/Vb/" & page, "SelectType", choice)
        Assert.Contains(expected, html)
        ' Either form passes: an option marked selected whose text is the choice, or any value
        ' attribute equal to it.
        Assert.Matches("<option selected=""selected"">" & choice & "<|value=""" & choice & """", html)
    End Sub

    <Theory>
    <InlineData("contextmenumode", "data-contextmenumode=""Extensible""")>
    <InlineData("custom_css", "data-contentcss=""/Content/forecolor.css""")>
    <InlineData("onpaste", "data-pastemode=""Default""")>
    Public Sub EmptyChoiceGivesTheDefault(ByVal page As String, ByVal expected As String)
        ' An empty posted choice must fall back to the page's default: Extensible, forecolor.css
        ' or Default.
        Assert.Contains(expected, Post("/Vb/" & page, "SelectType", ""))
    End Sub

    <Fact>
    Public Sub MobileBrowserGetsThePhoneSkin()
        Dim request As New Net.Http.HttpRequestMessage(Net.Http.HttpMethod.Get, "/Vb/skinning_editor?skin=smartblue")
        ' This request's own iPhone user agent takes the place of the client's desktop one, and it
        ' must win over the smartblue skin asked for in the query.
        request.Headers.UserAgent.ParseAdd("Mozilla/5.0 (iPhone) Mobile/15E148")
        Assert.Contains("data-skin=""phonesilver""", Send(request))
    End Sub

    <Fact>
    Public Sub MultipleEditorsShowBothContents()
        ' Both posted contents must come back in order, each under its own bold heading with br
        ' tags between them.
        Dim html = Post("/Vb/multiple_editors", "Editor1", "<p>first</p>", "Editor2", "<p>second</p>")
        Assert.Contains("RichTextEditor 1:</div><br/><p>first</p><br/><div style='font-size:16px;font-weight:bold;'>RichTextEditor 2:</div><br/><p>second</p>", html)
    End Sub
End Class
