Imports System.Web.Mvc

''' <summary>
''' Home controller: Index sets a welcome message in ViewData for its view, and About only renders
''' its view.
''' </summary>
Public Class HomeController
    Inherits System.Web.Mvc.Controller

    ' GET: /Home/

    Function Index() As ActionResult
        ViewData("Message") = "Bem Vindo a Universidade Lanvevio"

        Return View()
    End Function

    Function About() As ActionResult
        Return View()
    End Function

End Class
