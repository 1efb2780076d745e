' Fills a freshly created school database with sample students, instructors, departments, courses,
' instructor assignments, enrollments and offices. As a DropCreateDatabaseIfModelChanges
' initializer, installed at application start, it rebuilds the database when the model no longer
' matches and then calls Seed. Seed saves each group before building the next, because later
' groups point at earlier rows through key numbers: departments and offices name instructors,
' courses name departments, and enrollments name students and courses.
Imports System.Data.Entity
Imports UniversidadeLanvevio.UniversidadeLanvevio.Models
Imports System.Collections.Generic


Namespace UniversidadeLanvevio.DAL


    ''' <summary>
    ''' Bound to ContextoEscola, so only that context's database is dropped and reseeded, and its
    ''' existing rows are lost whenever the model changes.
    ''' </summary>
    Public Class EscolaInitializer

        Inherits System.Data.Entity.DropCreateDatabaseIfModelChanges(Of ContextoEscola)

        ''' <summary>
        ''' Inserts in dependency order and calls SaveChanges after each group so the database has
        ''' assigned keys before the next group refers to them. The hard-coded numeric ids rely on
        ''' keys starting at 1 and following list order, as the tables are empty right after
        ''' creation.
        ''' </summary>
        Protected Overrides Sub Seed(ByVal context As ContextoEscola)

            ' Eight students; only the first seven appear in the enrollments below, as EstudanteID
            ' 1 to 7, so the eighth starts with no course.
            Dim estudantes As New List(Of Estudante) From { _
                New Estudante() With {.Nome = "Renato", .SobreNome = "Farias", _
                    .DataMatricula = DateTime.Parse("2005-09-01")}, _
                New Estudante() With {.Nome = "Miriam", .SobreNome = "Alonso", _
                                      .DataMatricula = DateTime.Parse("2002-09-01")}, _
                New Estudante() With {.Nome = "Jefferson", .SobreNome = "Anand", _
                                      .DataMatricula = DateTime.Parse("2003-09-01")}, _
                New Estudante() With {.Nome = "Janice", .SobreNome = "Siqueira", _
                                      .DataMatricula = DateTime.Parse("2002-09-01")}, _
                New Estudante() With {.Nome = "Yan", .SobreNome = "Li", _
                                      .DataMatricula = DateTime.Parse("2002-09-01")}, _
                New Estudante() With {.Nome = "Bianca", .SobreNome = "Justice", _
                                      .DataMatricula = DateTime.Parse("2001-09-01")}, _
                New Estudante() With {.Nome = "Laura", .SobreNome = "Norman", _
                                      .DataMatricula = DateTime.Parse("2003-09-01")}, _
                New Estudante() With {.Nome = "Nino", .SobreNome = "Olivetto", _
                                      .DataMatricula = DateTime.Parse("2005-09-01")} _
                                    }
            ' ForEach only queues each student in the context; nothing reaches the database until
            ' the SaveChanges call below.
            estudantes.ForEach(Sub(s) context.Estudantes.Add(s))
            context.SaveChanges()

            ' Five instructors; their list order fixes the InstrutorID values used by departments
            ' and offices and the indexes used when assigning courses.
            Dim instrutores As New List(Of Instrutor) From { _
                New Instrutor() With {.PrimeiroNome = "Kim", .SobreNome = "Novak", _
                    .DataAdmissao = DateTime.Parse("1999-03-11")}, _
                New Instrutor() With {.PrimeiroNome = "Renato", .SobreNome = "Farias", _
                                      .DataAdmissao = DateTime.Parse("2002-07-06")}, _
                New Instrutor() With {.PrimeiroNome = "Janice", .SobreNome = "Naara", _
                                      .DataAdmissao = DateTime.Parse("1998-07-01")}, _
                New Instrutor() With {.PrimeiroNome = "Paulo", .SobreNome = "Freire", _
                                      .DataAdmissao = DateTime.Parse("2010-01-15")}, _
                New Instrutor() With {.PrimeiroNome = "Jefferson", .SobreNome = "Afonso", _
                                      .DataAdmissao = DateTime.Parse("2004-02-12")} _
                                    }
            instrutores.ForEach(Sub(s) context.Instrutores.Add(s))
            context.SaveChanges()

            ' InstrutorID is the instructor's position in the list above, so 1 is the first
            ' instructor and 5 the last. The fourth instructor heads no department.
            Dim departamentos As New List(Of Departamento) From { _
                New Departamento() With {.Nome = "Inglês", _
                                         .Orcamento = 350000, .DataInicio = DateTime.Parse("2007-09-01"), _
                    .InstrutorID = 1}, _
                New Departamento() With {.Nome = "Matemática", _
                                        .Orcamento = 100000, .DataInicio = DateTime.Parse("2007-09-01"), _
                                        .InstrutorID = 2}, _
               New Departamento() With {.Nome = "Engenharia", _
                                        .Orcamento = 350000, _
                                        .DataInicio = DateTime.Parse("2007-09-01"), _
                                        .InstrutorID = 3}, _
               New Departamento() With {.Nome = "Economia", _
                                         .Orcamento = 100000, _
                                         .DataInicio = DateTime.Parse("2007-09-01"), _
                                         .InstrutorID = 5} _
                                    }
            ' Departments get keys 1 to 4 in this order, which the courses' DepartamentoID values
            ' rely on.
            departamentos.ForEach(Sub(s) context.Departamentos.Add(s))
            context.SaveChanges()

            ' Unlike the other groups, courses carry explicit CursoID values, and the enrollments
            ' refer to these numbers (1050, 4022 and so on) rather than to list positions.
            ' DepartamentoID uses department order: 3 puts Quimica under Engenharia, 4 puts both
            ' economics courses under Economia, 2 the two maths courses under Matemática and 1 the
            ' writing courses under Inglês. Each Instrutores collection starts empty so the
            ' assignments below can call Add on it.
            Dim cursos As New List(Of Curso) From { _
                New Curso() With {.CursoID = 1050, .Titulo = "Quimica", .Creditos = 3, _
                   .DepartamentoID = 3, _
                    .Instrutores = New List(Of Instrutor)()}, _
                New Curso() With {.CursoID = 4022, .Titulo = "Microeconomia", _
                                    .Creditos = 3, .DepartamentoID = 4, _
                                    .Instrutores = New List(Of Instrutor)()}, _
                                        New Curso() With {.CursoID = 4041, _
                                                          .Titulo = "Macroeconomia", .Creditos = 3, _
                     .DepartamentoID = 4, _
                                                            .Instrutores = New List(Of Instrutor)()}, _
                                        New Curso() With {.CursoID = 1045, _
                                                        .Titulo = "Calculo", .Creditos = 4, _
                                                        .DepartamentoID = 2, _
                                                        .Instrutores = New List(Of Instrutor)()}, _
                                        New Curso() With {.CursoID = 3141, _
                                                        .Titulo = "Trigonometria", .Creditos = 4, _
                                                        .DepartamentoID = 2, _
                                                        .Instrutores = New List(Of Instrutor)()}, _
                                        New Curso() With {.CursoID = 2021, _
                                                        .Titulo = "Composicao", .Creditos = 3, _
                                                        .DepartamentoID = 1, _
                                                        .Instrutores = New List(Of Instrutor)()}, _
                                        New Curso() With {.CursoID = 2042, _
                                                        .Titulo = "Literatura", .Creditos = 4, _
                                                        .DepartamentoID = 1, _
                                                        .Instrutores = New List(Of Instrutor)()} _
                                        }
            cursos.ForEach(Sub(s) context.Cursos.Add(s))
            ' Courses are saved before any instructor is linked, so both ends of each link already
            ' exist in the database.
            context.SaveChanges()


            ' Links use zero-based list indexes, not the one-based ids above: index 0 is the first
            ' course (1050) and the first instructor. Quimica gets the first two instructors, both
            ' economics courses the third, and the four maths and writing courses the fourth, who
            ' heads no department; the fifth instructor teaches nothing.
            cursos(0).Instrutores.Add(instrutores(0))
            cursos(0).Instrutores.Add(instrutores(1))
            cursos(1).Instrutores.Add(instrutores(2))
            cursos(2).Instrutores.Add(instrutores(2))
            cursos(3).Instrutores.Add(instrutores(3))
            cursos(4).Instrutores.Add(instrutores(3))
            cursos(5).Instrutores.Add(instrutores(3))
            cursos(6).Instrutores.Add(instrutores(3))
            ' Writes the links added above to the database.
            context.SaveChanges()

            ' Twelve enrollments pairing students 1 to 7 with course ids; Grau runs from 1 to 4
            ' where given. Three entries set no Grau and keep its default, e.g. student 3 in
            ' course 1050. Students 1 and 2 take three courses each, course 1050 has three
            ' students, 4041 two, and 2042 none.
            Dim matriculas As New List(Of Matricula) From { _
                New Matricula() With {.EstudanteID = 1, _
                                      .CursoID = 1050, _
                                      .Grau = 1}, _
                                New Matricula() With {.EstudanteID = 1, _
                                        .CursoID = 4022, _
                                        .Grau = 3}, _
                                New Matricula() With {.EstudanteID = 1, _
                                        .CursoID = 4041, _
                                        .Grau = 1}, _
                                New Matricula() With {.EstudanteID = 2, _
                                        .CursoID = 1045, _
                                        .Grau = 2}, _
                                New Matricula() With {.EstudanteID = 2, _
                                        .CursoID = 3141, _
                                        .Grau = 4}, _
                                New Matricula() With {.EstudanteID = 2, _
                                       .CursoID = 2021, _
                                       .Grau = 4}, _
                                New Matricula() With {.EstudanteID = 3, _
                                       .CursoID = 1050}, _
                                New Matricula() With {.EstudanteID = 4, _
                                       .CursoID = 1050}, _
                                New Matricula() With {.EstudanteID = 4, _
                                       .CursoID = 4022, _
                                       .Grau = 4}, _
                                New Matricula() With {.EstudanteID = 5, _
                                       .CursoID = 4041, _
                                       .Grau = 3}, _
                                New Matricula() With {.EstudanteID = 6, _
                                       .CursoID = 1045}, _
                                New Matricula() With {.EstudanteID = 7, _
                                       .CursoID = 3141, _
                                       .Grau = 2} _
                    }
            matriculas.ForEach(Sub(s) context.Matriculas.Add(s))
            context.SaveChanges()

            ' Offices for instructors 1 to 3, the heads of the first three departments; the fourth
            ' and fifth instructors get none, even though the fifth heads Economia.
            Dim diretorias As New List(Of Diretoria) From { _
                New Diretoria() With {.InstrutorID = 1, _
                                      .Localizacao = "Pedro 17"}, _
                                 New Diretoria() With {.InstrutorID = 2, _
                                      .Localizacao = "Joao 27"}, _
                                 New Diretoria() With {.InstrutorID = 3, _
                                      .Localizacao = "XV de Novembro"} _
                                }
            diretorias.ForEach(Sub(s) context.Diretorias.Add(s))
            ' Final save, needed because nothing added to the context after the previous save is
            ' stored without it.
            context.SaveChanges()

        End Sub

       
    End Class

End Namespace
