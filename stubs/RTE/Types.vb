' Stand-in for the RTE editor component of the product's maker, which cannot be had here:
' the setting types that the site's controllers name, with only the members they use.

Public Enum RTEResizeMode
    Auto
    ResizeWidth
    ResizeHeight
    ResizeBoth
    NoResize
End Enum

Public Enum RTEContextMenuMode
    Extensible
    Minimal
    Simple
End Enum

Public Enum RTEDesignDocType
    [Default]
    HTML4
    HTML5
    XHTML
End Enum

Public Enum RTEEnterKeyTag
    P
    BR
    DIV
End Enum

Public Enum RTEPasteMode
    [Default]
    Disabled
    Paste
    PasteText
    PasteWord
    ConfirmWord
End Enum

Public Enum RTEBooleanValue
    [True]
    [False]
End Enum

Public Enum RTEURLType
    Absolute
    Relaive
    RelativeAuto
End Enum

Public Class ConfigSecurity
    Public Property Name As String
    Public Property StoragePath As String
End Class

' A security policy file: categories of items, each item with its properties.
Public Class ConfigFile
    Private ReadOnly _categories As New Dictionary(Of String, ConfigSecurity())(StringComparer.OrdinalIgnoreCase)

    Friend Sub New(ByVal path As String)
        For Each category In XDocument.Load(path).Root.<category>
            _categories(category.@name) = category.<item>.Select(Function(item) New ConfigSecurity With {.Name = item.@name, .StoragePath = item.@StoragePath}).ToArray()
        Next
    End Sub

    ' The two flags the controllers pass are not used by this stand-in.
    Public Function GetItems(ByVal category As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean) As ConfigSecurity()
        If Not _categories.ContainsKey(category) Then Throw New KeyNotFoundException("The security policy file has no category " & category & ".")
        Return _categories(category)
    End Function
End Class

Public Class ConfigWatermark
    Public Property XAlign As String
    Public Property YAlign As String
    Public Property XOffset As Integer
    Public Property YOffset As Integer
    Public Property MinWidth As Integer
    Public Property MinHeight As Integer
    Public Property Image As System.Drawing.Image
End Class

Public Class UploadImageEventArgs
    Inherits EventArgs
    Public ReadOnly Property Watermarks As New List(Of ConfigWatermark)
    Public Property DrawWatermarks As Boolean
End Class
