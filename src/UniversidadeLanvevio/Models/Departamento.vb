Namespace UniversidadeLanvevio.Models

    Public Class Departamento

        Public Property DepartamentoID As Integer
        Public Property Nome As String
        Public Property Orcamento As Decimal
        Public Property DataInicio As DateTime
        ''' <summary>
        ''' The instructor who heads the department.
        ''' </summary>
        Public Property InstrutorID As Integer?

    End Class

End Namespace
