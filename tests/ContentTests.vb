Imports Xunit

Public Class ContentTests
    ''' <summary>
    ''' Holds an embed and a script between two runs of text, so each filter choice keeps or drops a
    ''' different part of it.
    ''' </summary>
    Private Const Sample As String = "<div>a<embed src=""m.swf""><script>alert(1)</script>b</div>"
    ''' <summary>
    ''' Holds four links: one relative to the page, one from the site root, one to another host, and
    ''' an anchor. Only the first two are expected to change.
    ''' </summary>
    Private Const Links As String = "<div><a href=""some.htm"">r</a><a href=""/some.htm"">s</a><a href=""http://somesite/some.htm"">a</a><a href=""#tips"">t</a></div>"

    ''' <summary>
    ''' With "no", only the text "ab" is left and the script's body is gone too. "white" drops just
    ''' the script, "black" drops the div tags but keeps the embed, and "full" gives the sample back
    ''' untouched.
    ''' </summary>
    <Theory>
    <InlineData("no", "ab")>
    <InlineData("white", "<div>a<embed src=""m.swf"">b</div>")>
    <InlineData("black", "a<embed src=""m.swf"">b")>
    <InlineData("full", Sample)>
    Public Sub FilterAppliesTheChosenRule(ByVal choice As String, ByVal expected As String)
        Assert.Equal(expected, Content(Post("/Vb/filter_html", "SelectType", choice, "Editor1", Sample)))
    End Sub

    <Fact>
    Public Sub FullPageKeepsTheWholeDocument()
        ' The head script and the body's onload handler must both come back, so this page keeps
        ' the whole document without filtering it.
        Dim document = "<html><head><script>var a = 1;</script></head><body onload=""go()""><p>x</p></body></html>"
        Assert.Equal(document, Content(Post("/Vb/fullpage_editor", "Editor1", document)))
    End Sub

    ''' <summary>
    ''' In plain text, the closing p, the br and the closing div each become a line break, so the
    ''' text ends with one after "four".
    ''' </summary>
    <Theory>
    <InlineData("plaintext", "<p>One &amp; <b>two</b></p><div>three<br>four</div>", "One & two" & vbCrLf & "three" & vbCrLf & "four" & vbCrLf)>
    <InlineData("bbcode", "<p><strong>b</strong><em>i</em><u>u</u><strike>s</strike><a href=""http://x.example/"">l</a><img src=""/a.png""><span style=""color: red"">r</span></p><ul><li>1</li><li>2</li></ul><blockquote>q</blockquote>x<br>y",
        "[b]b[/b][i]i[/i][u]u[/u][s]s[/s][url=http://x.example/]l[/url][img]/a.png[/img][color=red]r[/color][list][*]1[*]2[/list][quote]q[/quote]x" & vbCrLf & "y")>
    <InlineData("output_xhtml", "<P CLASS=x><IMG SRC=""a.png""><BR><input type=checkbox checked></P>", "<p class=""x""><img src=""a.png"" /><br /><input type=""checkbox"" checked=""checked"" /></p>")>
    Public Sub ContentIsConverted(ByVal page As String, ByVal html As String, ByVal expected As String)
        Assert.Equal(expected, Content(Post("/Vb/" & page, "Editor1", html)))
    End Sub

    <Theory>
    <InlineData("abs", "http://{0}/Vb/some.htm", "http://{0}/some.htm")>
    <InlineData("rel", "some.htm", "../some.htm")>
    <InlineData("auto", "some.htm", "/some.htm")>
    Public Sub LinksTakeTheChosenType(ByVal choice As String, ByVal relative As String, ByVal siteRoot As String)
        ' Address.Authority fills {0}. Under "rel" the page sits in /Vb/, so the root link
        ' "/some.htm" becomes "../some.htm", while the other host and the anchor never change.
        Dim expected = String.Format("<div><a href=""" & relative & """>r</a><a href=""" & siteRoot & """>s</a><a href=""http://somesite/some.htm"">a</a><a href=""#tips"">t</a></div>", Address.Authority)
        Assert.Equal(expected, Content(Post("/Vb/relative_absolute_urls", "SelectType", choice, "Editor1", Links)))
    End Sub

    <Fact>
    Public Sub DocTypeKeepsThePostedContent()
        ' The posted content must come back HTML-encoded inside the textarea, and the chosen doc
        ' type must show as a data attribute.
        Dim html = Post("/Vb/doctype", "SelectType", "XHTML", "Editor1", "<p>kept</p>")
        Assert.Contains("data-designdoctype=""XHTML""", html)
        Assert.Contains(">&lt;p&gt;kept&lt;/p&gt;</textarea>", html)
    End Sub

    ''' <summary>
    ''' The nested b and i must close in order. The inner span has no colour, so it gives no code
    ''' but keeps its text. The onClick attribute and the javascript: href must be removed, and
    ''' single quotes become double.
    ''' </summary>
    <Theory>
    <InlineData("bbcode", "<B><I>x</I></B><SPAN STYLE='COLOR:red'>a<span>b</span>c</SPAN>", "[b][i]x[/i][/b][color=red]abc[/color]")>
    <InlineData("output_xhtml", "<A HREF='x.htm' onClick='go()'>a</A><A HREF='javascript:go()'>b</A><DIV><DIV>c</DIV></DIV>", "<a href=""x.htm"">a</a><a>b</a><div><div>c</div></div>")>
    <InlineData("plaintext", "<DIV><P>a</P></DIV>b", "a" & vbCrLf & vbCrLf & "b")>
    Public Sub RulesHoldForNestedUpperCaseAndSingleQuotedMarkup(ByVal page As String, ByVal html As String, ByVal expected As String)
        Assert.Equal(expected, Content(Post("/Vb/" & page, "Editor1", html)))
    End Sub

    <Fact>
    Public Sub SingleQuotedLinkIsRewrittenInItsQuotes()
        ' The link must keep its single quotes once it is made absolute.
        Assert.Equal("<a href='http://" & Address.Authority & "/s.htm'>s</a>", Content(Post("/Vb/relative_absolute_urls", "SelectType", "abs", "Editor1", "<a href='/s.htm'>s</a>")))
    End Sub

    <Theory>
    <InlineData("filter_html")>
    <InlineData("plaintext")>
    <InlineData("output_xhtml")>
    Public Sub EmptyPostShowsNoContent(ByVal page As String)
        ' Even with the white filter chosen, an empty post must show empty content on each page.
        Assert.Equal("", Content(Post("/Vb/" & page, "SelectType", "white", "Editor1", "")))
    End Sub
End Class
