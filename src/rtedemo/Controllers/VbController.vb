Imports System
Imports System.Web
Imports System.Web.Mvc
Imports System.Web.UI.WebControls
Imports RTE

Namespace rtedemo.rtedemo.Controllers
    ''' <summary>
    ''' Request validation is switched off for the whole controller, so form posts that carry raw
    ''' HTML from the editor fields reach the actions and are not rejected by ASP.NET. Each action
    ''' creates its editors against the current HttpContext and sets their properties. It then calls
    ''' MvcInit and only after that stores the MvcGetString result in ViewData for its view.
    ''' </summary>
    <ValidateInput(False)> _
    Public Class VbController
        Inherits System.Web.Mvc.Controller

        ''' <summary>
        ''' The id "Editor1" given to the constructor is also the form field name that the POST
        ''' actions read back with Request.Form. ClientFolder is the same client script folder in
        ''' every action here. LoadFormData seeds the starting content.
        ''' </summary>
        Function toolbar_editor() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.Height = Unit.Pixel(420)
            htmlEditor.LoadFormData("Type here")
            htmlEditor.MvcInit()
            ' Single-editor views read the editor markup from the "Editor" key. Actions with
            ' several editors use "Editor1", "Editor2" and so on instead.
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        ''' <summary>
        ''' Picks the resize behaviour from the "mode" query value and echoes the choice to the view
        ''' through "SelectType".
        ''' </summary>
        Function autoheight() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            Dim selectedType = "auto"
            htmlEditor.Height = Unit.Pixel(260)
            ' In VB, comparing a String with <> Nothing treats Nothing and the empty string as
            ' equal, so a missing or empty "mode" keeps "auto". For example, ?mode=height gives
            ' ResizeHeight, while no query string gives Auto.
            If Request.QueryString("mode") <> Nothing Then
                selectedType = Request.QueryString("mode")
            End If
            ' The recognised values are auto, width, height, both and no. Any other value, say
            ' "xyz", matches none of the tests, so ResizeMode keeps the Editor's initial value,
            ' yet "xyz" is still passed to the view as "SelectType".
            If Not String.IsNullOrEmpty(selectedType) Then
                If selectedType = "auto" Then
                    htmlEditor.ResizeMode = RTEResizeMode.Auto
                End If
                If selectedType = "width" Then
                    htmlEditor.ResizeMode = RTEResizeMode.ResizeWidth
                End If
                If selectedType = "height" Then
                    htmlEditor.ResizeMode = RTEResizeMode.ResizeHeight
                End If
                If selectedType = "both" Then
                    htmlEditor.ResizeMode = RTEResizeMode.ResizeBoth
                End If
                If selectedType = "no" Then
                    htmlEditor.ResizeMode = RTEResizeMode.NoResize
                End If
            Else
                htmlEditor.ResizeMode = RTEResizeMode.Auto
            End If
            ' Seven lines of sample text give the resize modes content that can exceed the
            ' 260-pixel starting height.
            htmlEditor.LoadFormData("This is some more test text.<br />" _
                        & "This is some more test text.<br />" _
                        & "This is some more test text.<br />" _
                        & "This is some more test text.<br />" _
                        & "This is some more test text.<br />" _
                        & "This is some more test text.<br />" _
                        & "This is some more test text.")
            htmlEditor.MvcInit()
            ViewData("SelectType") = selectedType
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()


        End Function

        ''' <summary>
        ''' Renders the editor with no option applied. The POST overload below applies the choice
        ''' posted in the page's "SelectType" field.
        ''' </summary>
        Function contextmenumode() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        ''' <summary>
        ''' The String parameter gives this overload a signature distinct from the parameterless
        ''' action of the same name, as VB overloading requires. Its bound value is overwritten at
        ''' once by the form field.
        ''' </summary>
        <HttpPost()> _
        Function contextmenumode(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            m = Request.Form("SelectType")
            ' Extensible is assigned first, so an empty value, or anything other than "Minimal" or
            ' "Simple", ends with Extensible. "SelectType" is only echoed to the view when the
            ' value is non-empty.
            htmlEditor.ContextMenuMode = RTEContextMenuMode.Extensible
            If Not String.IsNullOrEmpty(m) Then
                If m = "Minimal" Then
                    htmlEditor.ContextMenuMode = RTEContextMenuMode.Minimal
                End If
                If m = "Simple" Then
                    htmlEditor.ContextMenuMode = RTEContextMenuMode.Simple
                End If
                ViewData("SelectType") = m
            End If
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        ''' <summary>
        ''' ToolbarItems replaces the toolbar with an explicit item list. The last group names
        ''' mybutton1, and custom_buttons2 below is identical except that this entry is mydialog1.
        ''' </summary>
        Function custom_buttons() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.ToolbarItems = "{bold,italic,underlinemenu}{forecolor,backcolor,fontname,fontsize}{justifyleft,justifycenter,justifyright,justifyfull}{insertorderedlist,insertunorderedlist,outdent,indent}{insertlink,insertimage,insertblockquote,syntaxhighlighter}{unlink,removeformat}//{mybutton1}"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function custom_buttons2() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.ToolbarItems = "{bold,italic,underlinemenu}{forecolor,backcolor,fontname,fontsize}{justifyleft,justifycenter,justifyright,justifyfull}{insertorderedlist,insertunorderedlist,outdent,indent}{insertlink,insertimage,insertblockquote,syntaxhighlighter}{unlink,removeformat}//{mydialog1}"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        ''' <summary>
        ''' ContentCss points the editing area at a site stylesheet. The POST overload lets the page
        ''' post a different stylesheet path.
        ''' </summary>
        Function custom_css() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.Text = "Type here"
            htmlEditor.ContentCss = "/Content/forecolor.css"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        <HttpPost()> _
        Function custom_css(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            ' A non-empty posted value is assigned to ContentCss exactly as sent. An empty value
            ' falls back to the same stylesheet the GET action uses and sets no "SelectType", so
            ' the view shows no selection.
            m = Request.Form("SelectType")
            If Not String.IsNullOrEmpty(m) Then
                htmlEditor.ContentCss = m
                ViewData("SelectType") = m
            Else
                htmlEditor.ContentCss = "/Content/forecolor.css"
            End If


            ' Text is reset on every post, so content typed before submitting is not carried over.
            ' The doctype action, by contrast, reloads the posted "Editor1" field.
            htmlEditor.Text = "Type here"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function dialog_editor() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.Text = "Type here"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        ''' <summary>
        ''' The plain action shows the editor with the default doc type. The overload below switches
        ''' it according to the posted choice.
        ''' </summary>
        Function doctype() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        <HttpPost()> _
        Function doctype(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            m = Request.Form("SelectType")
            ' "Editor1" is the form field the editor posts its HTML under, matching the id passed
            ' to the constructor.
            Dim htmlData As String = Request.Form("Editor1")
            ' Default is assigned first. "HTML4", "HTML5" or "XHTML" override it, and every other
            ' value keeps Default.
            htmlEditor.DesignDocType = RTEDesignDocType.Default
            If Not String.IsNullOrEmpty(m) Then
                If m = "HTML4" Then
                    htmlEditor.DesignDocType = RTEDesignDocType.HTML4
                End If
                If m = "HTML5" Then
                    htmlEditor.DesignDocType = RTEDesignDocType.HTML5
                End If
                If m = "XHTML" Then
                    htmlEditor.DesignDocType = RTEDesignDocType.XHTML
                End If
                ViewData("SelectType") = m
            End If
            ' The posted content is reloaded only when non-empty, so what the user typed survives
            ' a change of doc type. An empty post leaves the editor empty.
            If Not String.IsNullOrEmpty(htmlData) Then
                htmlEditor.LoadFormData(htmlData)
            End If
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        Function entermode() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        <HttpPost()> _
        Function entermode(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            m = Request.Form("SelectType")
            If Not String.IsNullOrEmpty(m) Then
                If m = "p" Then
                    htmlEditor.EnterKeyTag = RTEEnterKeyTag.P
                End If
                If m = "br" Then
                    htmlEditor.EnterKeyTag = RTEEnterKeyTag.BR
                End If
                If m = "div" Then
                    htmlEditor.EnterKeyTag = RTEEnterKeyTag.DIV
                End If
                ViewData("SelectType") = m
            End If
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        Function filter_html() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        <HttpPost()> _
        Function filter_html(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            m = Request.Form("SelectType")
            Dim htmlData As String = Request.Form("Editor1")
            ' "no" blacklists every tag with "*", "white" whitelists embed, and "black" blacklists
            ' div. "full" clears the blacklist and allows script code and complete documents, the
            ' same three settings fullpage_editor uses.
            If Not String.IsNullOrEmpty(m) Then
                If m = "no" Then
                    htmlEditor.TagBlackList = "*"
                End If
                If m = "white" Then
                    htmlEditor.TagWhiteList = "embed"
                End If
                If m = "black" Then
                    htmlEditor.TagBlackList = "div"
                End If
                If m = "full" Then
                    htmlEditor.AllowScriptCode = True
                    htmlEditor.EditCompleteDocument = True
                    htmlEditor.TagBlackList = ""
                End If
                ViewData("SelectType") = m
            End If


            ' The filter properties are all assigned before ApplyFilter runs on the posted HTML.
            ' The filtered string is then loaded, so both the editor and the "EditorContent"
            ' preview show the filtered version. For an unrecognised choice, ApplyFilter still
            ' runs, with the lists left as the Editor initialises them.
            If Not String.IsNullOrEmpty(htmlData) Then
                htmlData = htmlEditor.ApplyFilter(htmlData)
                htmlEditor.LoadFormData(htmlData)
                ViewData("EditorContent") = htmlEditor.Text
            End If
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function fullpage_editor() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            ' These three settings let the editor hold a complete html document with head, body
            ' and script code. The starting Text is such a document, and the POST overload repeats
            ' the settings so a posted document is handled the same way.
            htmlEditor.AllowScriptCode = True
            htmlEditor.EditCompleteDocument = True
            htmlEditor.TagBlackList = ""
            htmlEditor.Text = "<html><head></head><body>" _
                          & "<div>Editor full html page</div><br/><br/><div style='font-weight:bold;'>" _
                          & "Editor1.AllowScriptCode = true;<br/>" _
                          & "Editor1.EditCompleteDocument = true;<br/>" _
                          & "Editor1.TagBlackList = """";" _
                          & "</div></body></html>"
            ' only insert full html code to FULL editor via coding. do not insert full html code to normal editor. it is not guarantee can work.

            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        <HttpPost()> _
        Function fullpage_editor(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.AllowScriptCode = True
            htmlEditor.EditCompleteDocument = True
            htmlEditor.TagBlackList = ""
            ' Only non-empty posts are reloaded. Text, read after LoadFormData, is what the view
            ' shows as "EditorContent".
            Dim htmlData As String = Request.Form("Editor1")
            If Not String.IsNullOrEmpty(htmlData) Then
                htmlEditor.LoadFormData(htmlData)
                ViewData("EditorContent") = htmlEditor.Text
            End If
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        Function javascript_api() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.Width = Unit.Pixel(600)
            htmlEditor.Height = Unit.Pixel(300)
            htmlEditor.Skin = "smartgray"
            ' Toolbar selects a named preset, whereas the ToolbarItems property used in other
            ' actions spells out the individual items.
            htmlEditor.Toolbar = "minimal"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        ''' <summary>
        ''' Three independent editors, each with its own id that also serves as its form field name
        ''' and ViewData key. Each one is fully configured and initialised before its markup is
        ''' taken.
        ''' </summary>
        Function jquery_tabs() As ActionResult
            Dim editor1 = New Editor(HttpContext.Current, "Editor1")
            Dim editor2 = New Editor(HttpContext.Current, "Editor2")
            Dim editor3 = New Editor(HttpContext.Current, "Editor3")
            editor1.ClientFolder = "/richtexteditor/"
            editor2.ClientFolder = "/richtexteditor/"
            editor3.ClientFolder = "/richtexteditor/"
            editor1.Width = Unit.Pixel(600)
            editor1.Height = Unit.Pixel(300)
            editor1.Skin = "office2003blue"
            editor1.Toolbar = "email"
            editor1.LoadFormData("Tab # 1 content")
            editor1.MvcInit()
            ViewData("Editor1") = editor1.MvcGetString()


            editor2.Width = Unit.Pixel(640)
            editor2.Height = Unit.Pixel(300)
            editor2.Skin = "smartblue"
            editor2.Toolbar = "email"
            editor2.LoadFormData("Tab # 2 content")
            editor2.MvcInit()
            ViewData("Editor2") = editor2.MvcGetString()

            editor3.Width = Unit.Pixel(600)
            editor3.Height = Unit.Pixel(300)
            editor3.Skin = "officexpsilver"
            editor3.Toolbar = "email"
            editor3.LoadFormData("Tab # 3 content")
            editor3.MvcInit()
            ViewData("Editor3") = editor3.MvcGetString()

            Return View()
        End Function

        Function localization() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        <HttpPost()> _
        Function localization(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            m = Request.Form("SelectType")
            If Not String.IsNullOrEmpty(m) Then
                htmlEditor.Language = m
                ViewData("SelectType") = m
            End If
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function maxlength() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        <HttpPost()> _
        Function maxlength(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            m = Request.Form("SelectType")
            ' Only one limit applies per post: "html" caps MaxHTMLLength at 100 and "text" caps
            ' MaxTextLength at 100. Any other value sets neither limit.
            If Not String.IsNullOrEmpty(m) Then
                If m = "html" Then
                    htmlEditor.MaxHTMLLength = 100
                End If
                If m = "text" Then
                    htmlEditor.MaxTextLength = 100
                End If
                ViewData("SelectType") = m
            End If
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function mswordcleanup() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        Function multi_editor() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.Width = Unit.Pixel(500)
            htmlEditor.Height = Unit.Pixel(300)
            htmlEditor.Skin = "smartsilver"
            htmlEditor.Toolbar = "forum"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        Function multiple_editors() As ActionResult
            ' Both editors receive their starting HTML through LoadFormData before MvcInit, and
            ' each editor's markup goes under its own ViewData key.
            Dim editor1 = New Editor(HttpContext.Current, "Editor1")
            Dim editor2 = New Editor(HttpContext.Current, "Editor2")
            editor1.ClientFolder = "/richtexteditor/"
            editor2.ClientFolder = "/richtexteditor/"


            editor1.Width = Unit.Pixel(750)
            editor1.Height = Unit.Pixel(300)
            editor1.Skin = "smartblue"
            editor1.Toolbar = "forum"
            editor1.LoadFormData("<div style='color:red;'><strong>1. Easy for developers</strong></div>")
            editor1.MvcInit()
            ViewData("Editor1") = editor1.MvcGetString()

            editor2.Width = Unit.Pixel(750)
            editor2.Height = Unit.Pixel(300)
            editor2.Skin = "smartsilver"
            editor2.Toolbar = "forum"
            editor2.LoadFormData("<div style='color:darkgreen;'><strong>2. Seamless Integration with Web Forms</strong></div>")
            editor2.MvcInit()
            ViewData("Editor2") = editor2.MvcGetString()

            Return View()
        End Function

        <HttpPost()> _
        Function multiple_editors(ByVal m As String) As ActionResult
            Dim editor1 = New Editor(HttpContext.Current, "Editor1")
            Dim editor2 = New Editor(HttpContext.Current, "Editor2")
            editor1.ClientFolder = "/richtexteditor/"
            editor2.ClientFolder = "/richtexteditor/"
            editor1.Width = Unit.Pixel(750)
            editor1.Height = Unit.Pixel(300)
            editor1.Skin = "smartblue"
            editor1.Toolbar = "forum"
            editor2.Width = Unit.Pixel(750)
            editor2.Height = Unit.Pixel(300)
            editor2.Skin = "smartsilver"
            editor2.Toolbar = "forum"
            'Process in Asp.net postback
            Dim editor1HtmlData As String = Request.Form("Editor1")
            Dim editor2HtmlData As String = Request.Form("Editor2")
            ' The block runs when at least one field has content. For example, Editor1 filled and
            ' Editor2 empty still loads both and builds the combined preview, which joins each
            ' editor's Text under its own heading. When both fields are empty, the editors render
            ' with no content and no preview is set.
            If Not (String.IsNullOrEmpty(editor1HtmlData) AndAlso String.IsNullOrEmpty(editor2HtmlData)) Then
                editor1.LoadFormData(editor1HtmlData)
                editor2.LoadFormData(editor2HtmlData)
                ViewData("EditorContent") = "<div style='font-size:16px;font-weight:bold;'>RichTextEditor 1:</div><br/>" & editor1.Text & "<br/><div style='font-size:16px;font-weight:bold;'>RichTextEditor 2:</div><br/>" & editor2.Text
            End If
            editor1.MvcInit()
            ViewData("Editor1") = editor1.MvcGetString()
            editor2.MvcInit()
            ViewData("Editor2") = editor2.MvcGetString()
            Return View()

        End Function

        Function noneditable_contents() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function onpaste() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            ' The plain action sets Default explicitly, matching what the POST overload uses when
            ' no choice is posted.
            htmlEditor.PasteMode = RTEPasteMode.Default
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function
        <HttpPost()> _
        Function onpaste(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            m = Request.Form("SelectType")
            ' Five posted names map to paste modes. An empty value sets Default, while a non-empty
            ' unrecognised value sets nothing and leaves the Editor's initial value.
            If Not String.IsNullOrEmpty(m) Then
                If m = "Disabled" Then
                    htmlEditor.PasteMode = RTEPasteMode.Disabled
                End If
                If m = "Paste" Then
                    htmlEditor.PasteMode = RTEPasteMode.Paste
                End If
                If m = "PasteText" Then
                    htmlEditor.PasteMode = RTEPasteMode.PasteText
                End If
                If m = "PasteWord" Then
                    htmlEditor.PasteMode = RTEPasteMode.PasteWord
                End If
                If m = "ConfirmWord" Then
                    htmlEditor.PasteMode = RTEPasteMode.ConfirmWord
                End If
                ViewData("SelectType") = m
            Else
                htmlEditor.PasteMode = RTEPasteMode.Default
            End If

            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function plaintext() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        <HttpPost()> _
        Function plaintext(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            Dim htmlData As String = Request.Form("Editor1") ' this is same html "name" attribute as you called in your webpage

            ' After loading the posted HTML, PlainText supplies the text form of that content for
            ' the "EditorContent" preview. An empty post sets no preview.
            If Not String.IsNullOrEmpty(htmlData) Then
                htmlEditor.LoadFormData(htmlData)
                ViewData("EditorContent") = htmlEditor.PlainText
            End If
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function readonly_editor() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.Text = "This is a readonly editor."
            ' ReadOnly takes the library's RTEBooleanValue, not a Boolean.
            htmlEditor.ReadOnly = RTEBooleanValue.True

            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function relative_absolute_urls() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            ' The sample links cover four href forms (page-relative, site-root-relative, absolute
            ' and anchor), so the URL handling chosen on post can be compared on each.
            Dim htmlData As String = "<div><a href=""some.htm"">This is a relative path</a><br /><br />" _
            & "<a href=""/some.htm"">This is a Site Root Relative path</a><br /><br />" _
            & "<a href=""http://somesite/some.htm"">This is a absolute path.</a><br /><br />" _
            & "<a href=""#tips"">This is a link to anchor.</a><br /></div>"
            htmlEditor.LoadFormData(htmlData)
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        <HttpPost()> _
        Function relative_absolute_urls(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.Height = Unit.Pixel(420)
            ' "abs" selects Absolute and "rel" selects the Relaive member. Any other non-empty
            ' value selects RelativeAuto. An empty value leaves URLType unset and echoes nothing
            ' to the view.
            Dim selectedType As String = Request.Form("SelectType")
            If Not String.IsNullOrEmpty(selectedType) Then
                ViewData("SelectType") = selectedType
                If selectedType = "abs" Then
                    htmlEditor.URLType = RTEURLType.Absolute
                Else
                    If selectedType = "rel" Then
                        htmlEditor.URLType = RTEURLType.Relaive
                    Else
                        htmlEditor.URLType = RTEURLType.RelativeAuto
                    End If
                End If
            End If
            ' URLType is assigned before the posted content is loaded and read back through Text,
            ' so the preview reflects the chosen setting for what the user edited, not the sample
            ' links.
            Dim htmlData As String = Request.Form("Editor1")

            If Not String.IsNullOrEmpty(htmlData) Then
                htmlEditor.LoadFormData(htmlData)
                ViewData("EditorContent") = htmlEditor.Text
            End If
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function security() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        <HttpPost()> _
        Function security(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            Dim selectedType As String = ""
            Dim secStr As String = ""
            selectedType = Request.Form("SelectType")
            ViewData("SelectType") = selectedType
            Dim userFolder As String = ""
            htmlEditor.RenderSupportAjax = False
            ' Administrators, Members and Guest only set a policy file. John, Mary and Tim also
            ' load that file and derive a per-user Gallery path. Any other value, including an
            ' empty one, matches no case, so no policy file is set and "SecStr" stays empty.
            Select Case selectedType
                Case "Administrators"
                    htmlEditor.SecurityPolicyFile = "admin.config"
                    secStr = "Policy file:" & htmlEditor.SecurityPolicyFile & "<br/>"

                Case "Members"
                    htmlEditor.SecurityPolicyFile = "default.config"
                    secStr = "Policy file:" & htmlEditor.SecurityPolicyFile & "<br/>"
                Case "Guest"
                    htmlEditor.SecurityPolicyFile = "guest.config"
                    secStr = "Policy file:" & htmlEditor.SecurityPolicyFile & "<br/>"
                Case "John"
                    htmlEditor.SecurityPolicyFile = "admin.config"
                    ' LoadConfigFile reads the policy file assigned on the previous line, so that
                    ' assignment must come first. GetItems returns the Gallery entries, and the
                    ' first entry's StoragePath is the base. If that path were "~/uploads", the
                    ' user folder would be "~/uploads/John".
                    Dim cfg As ConfigFile = htmlEditor.LoadConfigFile()
                    Dim c() As ConfigSecurity = cfg.GetItems("Gallery", False, True)
                    userFolder = c(0).StoragePath & "/John"
                    ' SetSecurity overrides StoragePath in the Gallery section, with "*" as the
                    ' second argument, using the per-user folder. Mary and Tim repeat the same
                    ' steps against default.config with their own folder names.
                    htmlEditor.SetSecurity("Gallery", "*", "StoragePath", userFolder)
                    secStr = "Policy file:" & htmlEditor.SecurityPolicyFile & "<br/> Gallery:" & userFolder
                Case "Mary"
                    htmlEditor.SecurityPolicyFile = "default.config"
                    Dim cfg As ConfigFile = htmlEditor.LoadConfigFile()
                    Dim c() As ConfigSecurity = cfg.GetItems("Gallery", False, True)
                    userFolder = c(0).StoragePath & "/Mary"
                    htmlEditor.SetSecurity("Gallery", "*", "StoragePath", userFolder)
                    secStr = "Policy file:" & htmlEditor.SecurityPolicyFile & "<br/> Gallery:" & userFolder
                Case "Tim"
                    htmlEditor.SecurityPolicyFile = "default.config"
                    Dim cfg As ConfigFile = htmlEditor.LoadConfigFile()
                    Dim c() As ConfigSecurity = cfg.GetItems("Gallery", False, True)
                    userFolder = c(0).StoragePath & "/Tim"
                    htmlEditor.SetSecurity("Gallery", "*", "StoragePath", userFolder)
                    secStr = "Policy file:" & htmlEditor.SecurityPolicyFile & "<br/> Gallery:" & userFolder
            End Select


            htmlEditor.MvcInit()
            ' "SecStr" carries the policy file name and, for the named users, the gallery folder,
            ' as HTML for the view.
            ViewData("SecStr") = secStr
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function showrulers() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.ShowRulers = RTEBooleanValue.True
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function skinning_editor() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.Text = "Type here"
            ' A user agent containing "Mobile" always overrides the "skin" query value with
            ' phonesilver. When neither is given, the skin falls back to office2007blue. For
            ' example, ?skin=smartblue gives smartblue on a desktop browser and phonesilver on a
            ' phone.
            Dim themeString As String = Request.QueryString("skin")

            If Request.UserAgent IsNot Nothing AndAlso Request.UserAgent.IndexOf("Mobile") >= 0 Then
                themeString = "phonesilver"
            End If

            If String.IsNullOrEmpty(themeString) Then
                themeString = "office2007blue"
            End If
            htmlEditor.Skin = themeString
            ' Toolbar is only assigned when the query supplies a non-empty preset name.
            Dim toolbarString As String = Request.QueryString("toolbar")
            If Not String.IsNullOrEmpty(toolbarString) Then
                htmlEditor.Toolbar = toolbarString
            End If

            ' The declared upper bound 3 gives four entries, indexed 0 to 3, so Toolbars.Length is
            ' 4.
            Dim Toolbars(3) As String
            ' Entry 0 is the empty string, so ?itemlist=0 assigns an empty ToolbarItems.
            Toolbars(0) = ""
            Toolbars(1) = "{fullscreen,undo,redo,find}" & "{insertlink,unlink}" & "{insertlinemenu,justifymenu,insertorderedlist,insertunorderedlist,outdent,indent,insertblockquote}" & "{inserttable,insertgallery,insertimage}" & "{inserttemplate,insertdocument,insertmedia,insertyoutube,html5,googlemap}" & "{help}" & _
            "/" & "[paragraphs,styles][fontname,fontsize]" & "{bold,italic,underlinemenu}" & "{forecolor,backcolor}" & "{superscript,subscript,changecase}" & "{removeformat}" & "{formatpainter}"
            Toolbars(2) = "{save,new,print,spellcheck}" & "{paste,pastetext,pasteword}" & "{cut,copy,delete,find}" & "{undo,redo}" & "{inserttable,insertgallery,insertimage}" & "{inserttemplate,insertdocument,insertmedia,syntaxhighlighter,insertyoutube,html5,googlemap}" & _
            "/" & "[fontname,fontsize]" & "{bold,italic,underlinemenu}" & "{forecolor,backcolor}" & "{superscript,subscript,changecase}" & "{removeformat,cleancode,selectall}" & "{formatpainter}" & _
            "{insertlink,unlink,insertanchor,insertimagemap,insertdate,insertchars,virtualkeyboard}" & _
            "/" & "[paragraphs,styles]" & "{justifymenu,lineheight,ltr,rtl,insertlinemenu}" & "{insertorderedlist,insertunorderedlist,outdent,indent,insertblockquote}" & _
            "{insertform,insertbox,insertlayer,insertfieldset,fullscreen,toggleborder,pageproperties,help}"
            ' Entry 3 uses a different notation from entries 1 and 2: sections opened with "<@"
            ' and a name and closed with ">", with brace groups inside.
            Toolbars(3) = "<@COMMON,ribbonpaste,pastetext,pasteword,{save,new,print,spellcheck}{cut,copy,delete,find}{undo,redo|formatpainter}>" & _
                    "<@FORMAT,[fontname,fontsize]{bold,italic,underlinemenu|forecolor,backcolor}{superscript,subscript,changecase|removeformat,cleancode,selectall}>" & _
                    "<@PARAGRAPHS,[paragraphs,styles]{justifymenu,lineheight,ltr,rtl,insertlinemenu}{insertorderedlist,insertunorderedlist,outdent,indent,insertblockquote}>" & _
                    "<@INSERT,ribbontable,insertgallery,insertimage,{insertform,insertbox,insertlayer,insertfieldset,fullscreen,toggleborder,pageproperties,help}{insertlink,unlink,insertanchor,insertimagemap,insertdate,insertchars,virtualkeyboard}{inserttemplate,insertdocument,insertmedia,syntaxhighlighter,insertyoutube,html5,googlemap}>"

            Dim itemList As Integer
            ' itemlist must parse as an integer and lie between 0 and Toolbars.Length - 1, which
            ' is 3. So ?itemlist=2 picks the third entry, while 4, -1 or "abc" leave ToolbarItems
            ' unchanged.
            If Integer.TryParse(Request.QueryString("itemlist"), itemList) Then
                If itemList >= 0 AndAlso itemList < Toolbars.Length Then
                    htmlEditor.ToolbarItems = Toolbars(itemList)
                End If
            End If

            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        Function table_support() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        Function bbcode() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        <HttpPost()> _
        Function bbcode(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            Dim htmlData As String = Request.Form("Editor1") ' this is same html "name" attribute as you called in your webpage
            If Not String.IsNullOrEmpty(htmlData) Then
                htmlEditor.LoadFormData(htmlData)
            End If

            ' Unlike the other POST actions, "EditorContent" is assigned even when nothing was
            ' posted. It then holds the BBCode of an editor with no loaded content.
            htmlEditor.MvcInit()
            ViewData("EditorContent") = htmlEditor.BBCode
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function watermark() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"

            ' The handler is attached to this editor instance before MvcInit. It runs whenever the
            ' editor raises UploadImage and reads the request that is current at that time.
            AddHandler htmlEditor.UploadImage, AddressOf Editor1_UploadImage
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        ''' <summary>
        ''' Turns the "txt_watermark" text into a bitmap and gives it to the upload as its single
        ''' watermark.
        ''' </summary>
        Sub Editor1_UploadImage(ByVal sender As Object, ByVal args As UploadImageEventArgs)
            ' The default Request indexer looks the key up across the query string, form, cookies
            ' and server variables, so the text can arrive through any of them.
            Dim text As String = Request("txt_watermark")
            ' A new 32-bit ARGB bitmap starts fully transparent, so only the drawn text shows when
            ' it is laid over an image.
            Dim watermarkImage As New System.Drawing.Bitmap(400, 200, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(watermarkImage)
                Dim fStyle As System.Drawing.FontStyle = System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline
                Using font As New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 26, fStyle)
                    ' The text is measured so it can be drawn flush with the bottom-right corner:
                    ' x is 400 minus the text width and y is 200 minus the text height. For text
                    ' measuring 180 by 40, drawing starts at (220, 160). Text wider than 400 gets
                    ' a negative x, and its left part falls outside the bitmap.
                    Dim size As System.Drawing.SizeF = g.MeasureString(text, font)
                    g.DrawString(text, font, System.Drawing.Brushes.DarkGreen, watermarkImage.Width - size.Width, watermarkImage.Height - size.Height)
                End Using

            End Using
            ' Alignment, offsets and minimum sizes are passed to the library as given, with the
            ' bitmap built above as the watermark image.
            Dim w As New ConfigWatermark
            w.XAlign = "right"
            w.YAlign = "bottom"
            w.XOffset = -10
            w.YOffset = -10
            w.MinWidth = 450
            w.MinHeight = 300
            w.Image = watermarkImage
            ' Clearing first makes this the only watermark in args, whatever it held before.
            ' Setting DrawWatermarks turns the drawing on for this upload.
            args.Watermarks.Clear()
            args.Watermarks.Add(w)
            args.DrawWatermarks = True
        End Sub

        Function showlinkbar() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.Text = "<a href='http://www.sample-site.example' target='_blank'>This is a test link</a>"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        <HttpPost()> _
        Function showlinkbar(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            m = Request.Form("SelectType")
            If Not String.IsNullOrEmpty(m) Then
                If m = "yes" Then
                    htmlEditor.ShowLinkbar = RTEBooleanValue.True
                End If
                If m = "no" Then
                    htmlEditor.ShowLinkbar = RTEBooleanValue.False
                End If
                ViewData("SelectType") = m
            End If
            htmlEditor.Text = "<a href='http://www.sample-site.example' target='_blank'>This is a test link</a>"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function format_bold() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.ToolbarItems = "{bold}"
            htmlEditor.Text = "Please select text and click bold button"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        <HttpPost()> _
        Function format_bold(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.Text = "Please select text and click bold button"
            htmlEditor.ToolbarItems = "{bold}"
            m = Request.Form("SelectType")
            ' "b" and "span" store different opening tags under the "format_bold" config key. Any
            ' other value stores nothing and leaves the Editor's own bold markup.
            If Not String.IsNullOrEmpty(m) Then
                If m = "b" Then
                    htmlEditor.SetConfig("format_bold", "<b>")
                Else
                    If m = "span" Then
                        htmlEditor.SetConfig("format_bold", "<span style='font-weight:bold'>")
                    End If
                End If
                ViewData("SelectType") = m
            End If

            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function capture_save() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.Text = "Type here"

            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function


        ''' <summary>
        ''' The stylesheet is set alongside a toolbar that includes the styles list and two custom
        ''' dropdown items, mydropdownlink and mydropdowncodesnippet.
        ''' </summary>
        Function populate_menu() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.ContentCss = "/Content/dynamicstyles.css"
            htmlEditor.ToolbarItems = "{styles,fontname,fontsize}{mydropdownlink,mydropdowncodesnippet}"
            htmlEditor.Text = "Type here"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function select_image() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"

            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function select_file() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"

            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function simple_editor() As ActionResult
            ' Four editors with separate ids, heights, skins and toolbar presets. Only Editor1
            ' gets starting Text, and each is initialised and read before the next is configured.
            Dim editor1 = New Editor(HttpContext.Current, "Editor1")
            Dim editor2 = New Editor(HttpContext.Current, "Editor2")
            Dim editor3 = New Editor(HttpContext.Current, "Editor3")
            Dim editor4 = New Editor(HttpContext.Current, "Editor4")
            editor1.ClientFolder = "/richtexteditor/"
            editor2.ClientFolder = "/richtexteditor/"
            editor3.ClientFolder = "/richtexteditor/"
            editor4.ClientFolder = "/richtexteditor/"
            editor1.Height = Unit.Pixel(200)
            editor1.Text = "Type here"
            editor1.Skin = "officexpsilver"
            editor1.Toolbar = "minimal"
            editor1.MvcInit()
            ViewData("Editor1") = editor1.MvcGetString()
            editor2.Height = Unit.Pixel(200)
            editor2.Skin = "officexpblue"
            editor2.Toolbar = "email"
            editor2.MvcInit()
            ViewData("Editor2") = editor2.MvcGetString()
            editor3.Height = Unit.Pixel(200)
            editor3.Skin = "office2003silver2"
            editor3.Toolbar = "forum"
            editor3.MvcInit()
            ViewData("Editor3") = editor3.MvcGetString()
            editor4.Height = Unit.Pixel(200)
            editor4.Skin = "office2003blue"
            editor4.Toolbar = "light"
            editor4.MvcInit()
            ViewData("Editor4") = editor4.MvcGetString()
            Return View()
        End Function

        Function switch_editor() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.Width = Unit.Pixel(750)
            htmlEditor.Height = Unit.Pixel(360)
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        Function output_xhtml() As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

        <HttpPost()> _
        Function output_xhtml(ByVal m As String) As ActionResult
            Dim htmlEditor = New Editor(HttpContext.Current, "Editor1")
            htmlEditor.ClientFolder = "/richtexteditor/"
            Dim htmlData As String = Request.Form("Editor1") ' this is same html "name" attribute as called in your webpage
            If Not String.IsNullOrEmpty(htmlData) Then
                htmlEditor.LoadFormData(htmlData)
                ViewData("EditorContent") = htmlEditor.XHTML
            End If
            htmlEditor.MvcInit()
            ViewData("Editor") = htmlEditor.MvcGetString()
            Return View()
        End Function

    End Class
End Namespace
