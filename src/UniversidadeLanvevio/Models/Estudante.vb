Namespace UniversidadeLanvevio.Models

    ''' <summary>
    ''' The Estudantes set in ContextoEscola; EstudanteID is the key that Matricula.EstudanteID
    ''' matches.
    ''' </summary>
    Public Class Estudante

        Public Property EstudanteID As Integer
        Public Property SobreNome As String
        Public Property Nome As String
        Public Property DataMatricula As DateTime

    End Class

End Namespace
