' Sets up the web application when it starts: areas are registered, the school database
' initializer is installed, every action gets the global error-handling filter, and requests are
' routed by controller, action and optional id, falling back to Home/Index.
Imports System.Data.Entity
Imports System.Web.Mvc
Imports System.Web.Routing
Imports UniversidadeLanvevio.UniversidadeLanvevio.Models
Imports UniversidadeLanvevio.UniversidadeLanvevio.DAL

Public Class MvcApplication
    Inherits System.Web.HttpApplication

    Public Shared Sub RegisterGlobalFilters(ByVal filters As GlobalFilterCollection)
        filters.Add(New HandleErrorAttribute())
    End Sub

    Public Shared Sub RegisterRoutes(ByVal routes As RouteCollection)
        routes.IgnoreRoute("{resource}.axd/{*pathInfo}")

        ' MapRoute takes the following parameters, in the specified order:
        ' (1) Route name
        ' (2) URL with parameters
        ' (3) Default values
        routes.MapRoute( _
            "Default", _
            "{controller}/{action}/{id}", _
            New With {.controller = "Home", .action = "Index", .id = UrlParameter.Optional} _
        )

    End Sub

    Sub Application_Start()
        AreaRegistration.RegisterAllAreas()

        ' Installed before any ContextoEscola is used, so the first database access checks the
        ' model and, after a drop and recreate, runs the seed data.
        Database.SetInitializer( _
           New EscolaInitializer())

        RegisterGlobalFilters(GlobalFilters.Filters)
        RegisterRoutes(RouteTable.Routes)
    End Sub
End Class
