' Stand-in for the RTE editor component of the product's maker, which cannot be had here:
' the editor's content rules (filter, plain text, BBCode, XHTML and link types) on the server.
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web

Partial Public Class Editor
    Private Const DefaultTagBlackList As String = "html,head,body,title,meta,link,base,style,script,noscript,iframe,frame,frameset,object,embed,applet,param"
    Private Const IgnoreCase As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline
    ' A tag: 1 the closing slash, 2 its name, 3 its attributes, 4 a self-closing slash.
    Private Shared ReadOnly TagPattern As New Regex("<(/?)([a-zA-Z][\w:-]*)((?:[^>""']|""[^""]*""|'[^']*')*?)(/?)>")
    ' An attribute: 1 its name, then its value in double quotes (2), single quotes (3) or none (4).
    Private Shared ReadOnly AttributePattern As New Regex("\s+([^\s=/>""']+)(?:\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>""']+)))?")

    ''' <summary>Loads posted HTML into Text, filtered and with its links rewritten as URLType says.</summary>
    Public Sub LoadFormData(ByVal html As String)
        Text = RewriteAttributes(ApplyFilter(html), Function(name, value) If(name = "href" OrElse name = "src", RewriteUrl(value), value))
    End Sub

    ''' <summary>
    ''' Keeps the body's content unless EditCompleteDocument, removes the tags of TagBlackList ("*": all) that
    ''' TagWhiteList does not name, keeping their text, and unless AllowScriptCode drops scripts, on... event
    ''' attributes and javascript: links.
    ''' </summary>
    Public Function ApplyFilter(ByVal html As String) As String
        Dim body = Regex.Match(html, "<body[^>]*>(.*)</body\s*>", IgnoreCase)
        If Not EditCompleteDocument AndAlso body.Success Then html = body.Groups(1).Value
        If Not AllowScriptCode Then html = Regex.Replace(html, "<script[^>]*>.*?</script\s*>", "", IgnoreCase)
        Dim black = Split(If(TagBlackList, DefaultTagBlackList).Replace(" ", "").ToLowerInvariant(), ",")
        Dim white = Split(If(TagWhiteList, "").Replace(" ", "").ToLowerInvariant(), ",")
        html = TagPattern.Replace(html, Function(m)
                                            Dim name = m.Groups(2).Value.ToLowerInvariant()
                                            Return If((black.Contains("*") OrElse black.Contains(name)) AndAlso Not white.Contains(name), "", m.Value)
                                        End Function)
        If AllowScriptCode Then Return html
        Return RewriteAttributes(html, Function(name, value) If(name.StartsWith("on") OrElse value.Trim().StartsWith("javascript:", StringComparison.OrdinalIgnoreCase), Nothing, value))
    End Function

    ''' <summary>Text without tags, entities decoded, with a line break where br, p and div end.</summary>
    Public ReadOnly Property PlainText As String
        Get
            Return HttpUtility.HtmlDecode(TagPattern.Replace(Regex.Replace(Text, "<br\b[^>]*>|</(p|div)\s*>", vbCrLf, IgnoreCase), ""))
        End Get
    End Property

    ''' <summary>Text as BBCode; tags that have none are dropped and their text kept.</summary>
    Public ReadOnly Property BBCode As String
        Get
            Dim codes As New Dictionary(Of String, String) From {{"b", "b"}, {"strong", "b"}, {"i", "i"}, {"em", "i"}, {"u", "u"},
                {"s", "s"}, {"strike", "s"}, {"blockquote", "quote"}, {"ul", "list"}, {"ol", "list"}, {"a", "url"}}
            Dim closers As New Dictionary(Of String, Stack(Of String))
            Return HttpUtility.HtmlDecode(TagPattern.Replace(Text, Function(m)
                Dim name = m.Groups(2).Value.ToLowerInvariant()
                If Not closers.ContainsKey(name) Then closers(name) = New Stack(Of String)
                If m.Groups(1).Value = "/" Then Return If(closers(name).Count > 0, closers(name).Pop(), "")
                Dim attributes = ReadAttributes(m.Groups(3).Value)
                Dim code As String = Nothing
                Dim argument = ""
                codes.TryGetValue(name, code)
                Select Case name
                    Case "br" : Return vbCrLf
                    Case "li" : Return "[*]"
                    Case "img" : Return "[img]" & attributes("src") & "[/img]"
                    Case "a" : argument = "=" & attributes("href")
                    Case "font", "span"
                        Dim color = Regex.Match(If(attributes("style"), "") & ";color:" & attributes("color"), "(?<![\w-])color\s*:\s*([^;]+)", IgnoreCase).Groups(1).Value.Trim()
                        If color <> "" Then code = "color"
                        argument = "=" & color
                End Select
                closers(name).Push(If(code Is Nothing, "", "[/" & code & "]"))
                Return If(code Is Nothing, "", "[" & code & argument & "]")
            End Function))
        End Get
    End Property

    ''' <summary>Text as XHTML: names in lower case, every attribute with a quoted value, empty elements closed.</summary>
    Public ReadOnly Property XHTML As String
        Get
            Return TagPattern.Replace(Text, Function(m)
                Dim name = m.Groups(2).Value.ToLowerInvariant()
                If m.Groups(1).Value = "/" Then Return "</" & name & ">"
                Dim tag As New StringBuilder("<" & name)
                Dim attributes = ReadAttributes(m.Groups(3).Value)
                For Each attribute In attributes.AllKeys
                    tag.Append(" " & attribute.ToLowerInvariant() & "=""" & attributes(attribute).Replace("""", "&quot;") & """")
                Next
                Dim empty = {"br", "hr", "img", "input"}.Contains(name) OrElse m.Groups(4).Value = "/"
                Return tag.Append(If(empty, " />", ">")).ToString()
            End Function)
        End Get
    End Property

    ''' <summary>The attributes of a tag by name (any case); one without a value has its name as value.</summary>
    Private Shared Function ReadAttributes(ByVal text As String) As Specialized.NameValueCollection
        Dim attributes As New Specialized.NameValueCollection
        For Each a As Match In AttributePattern.Matches(text)
            attributes(a.Groups(1).Value) = If(a.Groups(2).Success Or a.Groups(3).Success Or a.Groups(4).Success, a.Groups(2).Value & a.Groups(3).Value & a.Groups(4).Value, a.Groups(1).Value)
        Next
        Return attributes
    End Function

    ''' <summary>Passes each attribute value of each tag through change(name, value); Nothing drops the attribute.</summary>
    Private Shared Function RewriteAttributes(ByVal html As String, ByVal change As Func(Of String, String, String)) As String
        Return TagPattern.Replace(html, Function(tag) "<" & tag.Groups(1).Value & tag.Groups(2).Value & AttributePattern.Replace(tag.Groups(3).Value, Function(a)
            Dim value = a.Groups(2).Value & a.Groups(3).Value & a.Groups(4).Value
            Dim changed = change(a.Groups(1).Value.ToLowerInvariant(), value)
            If changed Is Nothing Then Return ""
            If changed = value Then Return a.Value
            Dim quote = If(a.Groups(3).Success, "'", """")
            Return " " & a.Groups(1).Value & "=" & quote & changed & quote
        End Function) & tag.Groups(4).Value & ">")
    End Function

    ''' <summary>
    ''' A link as URLType says: Absolute against the page's URL, Relaive to the page's folder, RelativeAuto from
    ''' the site's root. Only this site's links change, never an anchor (#...).
    ''' </summary>
    Private Function RewriteUrl(ByVal url As String) As String
        Dim page = _context.Request.Url
        Dim target As Uri = Nothing
        If URLType Is Nothing OrElse url.StartsWith("#") OrElse Not Uri.TryCreate(page, url, target) OrElse target.Authority <> page.Authority Then Return url
        Select Case URLType.Value
            Case RTEURLType.Absolute : Return target.AbsoluteUri
            Case RTEURLType.Relaive : Return page.MakeRelativeUri(target).ToString()
            Case Else : Return If(Uri.IsWellFormedUriString(url, UriKind.Absolute), target.PathAndQuery & target.Fragment, url)
        End Select
    End Function
End Class
