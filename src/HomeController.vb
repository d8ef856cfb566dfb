' Two MVC actions, each rendering the view named after itself, with no model data.
Imports System.Web.Mvc

Namespace rtedemo
    ''' <summary>
    ''' With custom errors on, unhandled exceptions from these actions render the shared Error view.
    ''' </summary>
    <HandleError()> _
    Public Class HomeController
        Inherits System.Web.Mvc.Controller

        Function Default_Cs() As ActionResult
            Return View()
        End Function

        Function Default_Vb() As ActionResult
            Return View()
        End Function

    End Class
End Namespace
