' Stand-in for the RTE editor component of the product's maker, which cannot be had here.
' It keeps the settings a page gives it and renders the editor as a plain form field; the
' browser-side editor behind ClientFolder is the maker's renderer and is not rebuilt.
Imports System.Text
Imports System.Web
Imports System.Web.UI.WebControls

Partial Public Class Editor
    Private Shared ReadOnly RenderedSettings As String() = ("Skin Toolbar ToolbarItems ContentCss ResizeMode ContextMenuMode DesignDocType EnterKeyTag " &
        "PasteMode Language MaxHTMLLength MaxTextLength ShowRulers ShowLinkbar URLType SecurityPolicyFile RenderSupportAjax").Split(" "c)
    Private ReadOnly _context As HttpContext
    Private ReadOnly _name As String
    Private ReadOnly _config As New Dictionary(Of String, String)
    Private _security As ConfigFile

    Public Property ClientFolder As String
    Public Property Text As String = ""
    Public Property Width As Unit
    Public Property Height As Unit
    Public Property [ReadOnly] As RTEBooleanValue = RTEBooleanValue.False
    Public Property Skin As String
    Public Property Toolbar As String
    Public Property ToolbarItems As String
    Public Property ContentCss As String
    Public Property ResizeMode As RTEResizeMode?
    Public Property ContextMenuMode As RTEContextMenuMode?
    Public Property DesignDocType As RTEDesignDocType?
    Public Property EnterKeyTag As RTEEnterKeyTag?
    Public Property PasteMode As RTEPasteMode?
    Public Property Language As String
    Public Property MaxHTMLLength As Integer?
    Public Property MaxTextLength As Integer?
    Public Property ShowRulers As RTEBooleanValue?
    Public Property ShowLinkbar As RTEBooleanValue?
    Public Property URLType As RTEURLType?
    Public Property SecurityPolicyFile As String = "default.config"
    Public Property RenderSupportAjax As Boolean?
    Public Property TagBlackList As String
    Public Property TagWhiteList As String
    Public Property AllowScriptCode As Boolean
    Public Property EditCompleteDocument As Boolean
    Public Event UploadImage As EventHandler(Of UploadImageEventArgs)

    Public Sub New(ByVal context As HttpContext, ByVal name As String)
        _context = context
        _name = name
    End Sub

    Public Sub SetConfig(ByVal name As String, ByVal value As String)
        _config(name) = value
    End Sub

    ' Reads SecurityPolicyFile from the ClientFolder into this editor's security settings.
    Public Function LoadConfigFile() As ConfigFile
        _security = New ConfigFile(_context.Server.MapPath(ClientFolder & SecurityPolicyFile))
        Return _security
    End Function

    ' Sets a property of this editor's security items of a category whose name matches ("*": all).
    Public Sub SetSecurity(ByVal category As String, ByVal name As String, ByVal [property] As String, ByVal value As String)
        If _security Is Nothing Then LoadConfigFile()
        For Each item In _security.GetItems(category, False, True).Where(Function(i) name = "*" OrElse i.Name = name)
            CallByName(item, [property], CallType.Let, value)
        Next
        _config(category & [property]) = value
    End Sub

    Public Function MvcGetString() As String
        Dim sb As New StringBuilder("<textarea name=""" & _name & """ id=""" & _name & """ style=""")
        If Not Width.IsEmpty Then sb.Append("width:" & Width.ToString() & ";")
        If Not Height.IsEmpty Then sb.Append("height:" & Height.ToString() & ";")
        sb.Append("""")
        If [ReadOnly] = RTEBooleanValue.True Then sb.Append(" readonly=""readonly""")
        For Each setting In RenderedSettings
            Dim value = CallByName(Me, setting, CallType.Get)
            If value IsNot Nothing Then _config(setting) = value.ToString()
        Next
        For Each item In _config
            sb.Append(" data-" & item.Key.ToLowerInvariant() & "=""" & HttpUtility.HtmlAttributeEncode(item.Value) & """")
        Next
        Return sb.Append(">" & HttpUtility.HtmlEncode(Text) & "</textarea>").ToString()
    End Function
End Class
