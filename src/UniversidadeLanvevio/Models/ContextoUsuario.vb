' Declares a DbContext subclass with no entity sets or settings of its own.
Imports System.Data.Entity
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema


Namespace UniversidadeLanvevio.Models

    Public Class ContextoUsuario

        Inherits System.Data.Entity.DbContext

    End Class

End Namespace
