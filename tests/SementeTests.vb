Imports System.Data.Entity
Imports UniversidadeLanvevio.UniversidadeLanvevio.DAL
Imports UniversidadeLanvevio.UniversidadeLanvevio.Models
Imports Xunit

Public Class SementeTests

    <Fact>
    Public Sub EscolaInitializerSemeiaABase()
        ' The initializer is set before the context is first used, so EF seeds the database on
        ' first access and the queries below see that data.
        Database.SetInitializer(New EscolaInitializer())
        Using db As New ContextoEscola
            ' Counts only IDs up to 8, so students added by the site tests do not change the
            ' result.
            Assert.Equal(8, db.Estudantes.Count(Function(e) e.EstudanteID <= 8))
            Assert.Equal(5, db.Instrutores.Count())
            ' The head InstrutorIDs in department order; .Value expects every seeded department to
            ' have a head.
            Assert.Equal({1, 2, 3, 5}, db.Departamentos.OrderBy(Function(d) d.DepartamentoID).Select(Function(d) d.InstrutorID.Value).ToArray())
            Assert.Equal({1045, 1050, 2021, 2042, 3141, 4022, 4041}, db.Cursos.OrderBy(Function(c) c.CursoID).Select(Function(c) c.CursoID).ToArray())
            ' Course 1050 here and instructor 4 below check both ends of the many-to-many link.
            Assert.Equal({1, 2}, db.Cursos.Find(1050).Instrutores.Select(Function(i) i.InstrutorID).OrderBy(Function(i) i).ToArray())
            Assert.Equal({1045, 2021, 2042, 3141}, db.Instrutores.Find(4).Cursos.Select(Function(c) c.CursoID).OrderBy(Function(c) c).ToArray())
            Assert.Equal(12, db.Matriculas.Count())
            ' Three of the twelve seeded enrollments have no grade yet.
            Assert.Equal(3, db.Matriculas.Count(Function(m) Not m.Grau.HasValue))
            Assert.Equal({1, 2, 3}, db.Diretorias.OrderBy(Function(d) d.InstrutorID).Select(Function(d) d.InstrutorID).ToArray())
        End Using
    End Sub

End Class
