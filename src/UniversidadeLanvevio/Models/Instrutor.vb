Namespace UniversidadeLanvevio.Models

    Public Class Instrutor

        Public Property InstrutorID As Integer
        Public Property PrimeiroNome As String
        Public Property SobreNome As String
        Public Property DataAdmissao As DateTime
        ''' <summary>
        ''' The other side of Curso.Instrutores, so that the two make one many-to-many link.
        ''' </summary>
        Public Overridable Property Cursos As ICollection(Of Curso)

    End Class

End Namespace
