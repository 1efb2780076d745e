Namespace UniversidadeLanvevio.Models

    Public Class Matricula

        Public Property MatriculaID As Integer
        Public Property CursoID As Integer
        Public Property EstudanteID As Integer
        ''' <summary>
        ''' Nothing until the grade is given.
        ''' </summary>
        Public Property Grau As Integer?

    End Class

End Namespace
