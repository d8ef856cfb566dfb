Imports System.Runtime.CompilerServices
Imports System.Web

''' <summary>
''' Inside a controller, HttpContext names the controller's HttpContextBase; this lets
''' the controllers' HttpContext.Current reach the request's HttpContext as written.
''' </summary>
Public Module HttpContextExtensions
    <Extension()> _
    Public Function Current(ByVal context As HttpContextBase) As HttpContext
        Return HttpContext.Current
    End Function
End Module
