Imports System.Data.Entity

Namespace UniversidadeLanvevio.Models

    ''' <summary>
    ''' The school database, reached through the connection string named ContextoEscola.
    ''' </summary>
    Public Class ContextoEscola

        Inherits System.Data.Entity.DbContext

        Public Property Estudantes As DbSet(Of Estudante)
        Public Property Instrutores As DbSet(Of Instrutor)
        Public Property Departamentos As DbSet(Of Departamento)
        Public Property Cursos As DbSet(Of Curso)
        Public Property Matriculas As DbSet(Of Matricula)
        Public Property Diretorias As DbSet(Of Diretoria)

    End Class

End Namespace
