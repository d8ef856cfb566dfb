Imports System.Web.Mvc
Imports System.Web.Routing

Public Class MvcApplication
    Inherits System.Web.HttpApplication

    Sub Application_Start()
        ' With the default values, a path of just "/" reaches the Home controller's Default_Vb
        ' action, and the id segment may be left out.
        RouteTable.Routes.MapRoute("Default", "{controller}/{action}/{id}", New With {.controller = "Home", .action = "Default_Vb", .id = UrlParameter.Optional})
    End Sub
End Class
