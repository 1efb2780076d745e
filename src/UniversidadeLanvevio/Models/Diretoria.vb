Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace UniversidadeLanvevio.Models

    ''' <summary>
    ''' An instructor's office, keyed by that instructor's InstrutorID.
    ''' </summary>
    Public Class Diretoria

        <Key()> _
        <ForeignKey("Instrutor")> _
        Public Property InstrutorID As Integer
        Public Property Localizacao As String
        Public Overridable Property Instrutor As Instrutor

    End Class

End Namespace
