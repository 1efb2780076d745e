Imports System.Data.Entity
Imports System.Web.Mvc
Imports UniversidadeLanvevio.UniversidadeLanvevio.Models
Imports PagedList

Namespace UniversidadeLanvevio
Public Class EstudanteController
    Inherits System.Web.Mvc.Controller

    ''' <summary>
    ''' One context per controller instance, shared by every action below and released in Dispose.
    ''' </summary>
    Private db As New ContextoEscola

    ' GET: /Estudante/

    Function Index(ByVal ordenacaoOrdem As String, ByVal filtroAtual As String, ByVal strCriterio As String,
                   ByVal pagina As Integer?)
        ViewBag.CurrentSort = ordenacaoOrdem
        ' Link value for the name header: with no sort it is "Nome desc", otherwise "" (default
        ' ascending), so each click toggles the order.
        ViewBag.NomeOrdenacaoParm = IIf(String.IsNullOrEmpty(ordenacaoOrdem), "Nome desc", "")
        ' "Data" becomes "Data desc" and any other value becomes "Data", so the date header
        ' alternates between ascending and descending.
        ViewBag.DataOrdenacaoParm = IIf(ordenacaoOrdem = "Data", "Data desc", "Data")
        ' GET requests (paging or sort links) take the filter from filtroAtual so it survives
        ' across pages; a posted search keeps strCriterio and restarts at page 1.
        If Request.HttpMethod = "GET" Then
            strCriterio = filtroAtual
        Else
            pagina = 1
        End If
        ViewBag.CurrentFilter = strCriterio

        Dim estudantes = From est In db.Estudantes
                         Select est

        If Not String.IsNullOrEmpty(strCriterio) Then
            ' Both sides are upper-cased, so the match ignores case and hits either the surname or
            ' the first name.
            estudantes = estudantes.Where(Function(est) est.SobreNome.ToUpper().Contains(strCriterio.ToUpper()) _
                OrElse est.Nome.ToUpper().Contains(strCriterio.ToUpper()))
        End If

        ' Any value other than the three listed, including Nothing, falls to ascending by surname.
        Select Case ordenacaoOrdem
            Case "Nome desc"
                estudantes = estudantes.OrderByDescending(Function(est) est.SobreNome)
            Case "Data"
                estudantes = estudantes.OrderBy(Function(est) est.DataMatricula)
            Case "Data desc"
                estudantes = estudantes.OrderByDescending(Function(est) est.DataMatricula)
            Case Else
                estudantes = estudantes.OrderBy(Function(est) est.SobreNome)
        End Select

        Dim tamanhoPagina As Integer = 3
        ' A missing page number means page 1.
        Dim numeroPaginaAtual As Integer = If(pagina, 1)

        ' The page number is passed minus one; for page 2 with size 3 the call gets 1 and 3.
        Return View(estudantes.ToPagedList(numeroPaginaAtual - 1, tamanhoPagina))

    End Function

    ' GET: /Estudante/Details/5

    Function Details(ByVal id As Integer) As ViewResult
        Dim estudante As Estudante = db.Estudantes.Find(id)
        Return View(estudante)
    End Function

    ' GET: /Estudante/Create

    Function Create() As ViewResult
        Return View()
    End Function

    ' POST: /Estudante/Create

    <HttpPost()> _
    Function Create(ByVal estudante As Estudante) As ActionResult
        Try
            If ModelState.IsValid Then
                db.Estudantes.Add(estudante)
                db.SaveChanges()
                Return RedirectToAction("Index")
            End If
        Catch ex As DataException
            ' Save failures keep the user on the form with a model-level error rather than an
            ' unhandled exception.
            ModelState.AddModelError("", "Não foi possível salver alterações. Tente novamente.")
        End Try
        ' Reached on invalid input or a failed save, so the form is shown again with the posted
        ' values.
        Return View(estudante)
    End Function

    ' GET: /Estudante/Edit/5

    Function Edit(ByVal id As Integer) As ViewResult
        Dim estudante As Estudante = db.Estudantes.Find(id)
        Return View(estudante)
    End Function

    ' POST: /Estudante/Edit/5

    <HttpPost()> _
    Function Edit(ByVal estudante As Estudante) As ActionResult
        Try
            If ModelState.IsValid Then
                ' Marking the posted, untracked entity as Modified makes SaveChanges update its
                ' row.
                db.Entry(estudante).State = EntityState.Modified
                db.SaveChanges()
                Return RedirectToAction("Index")
            End If
        Catch ex As DataException
            ModelState.AddModelError("", "Não foi possível salver alterações. Tente novamente.")
        End Try

        Return View(estudante)
    End Function

    ' GET: /Estudante/Delete/5

    Function Delete(ByVal id As Integer,
                    ByVal saveChangesError As Boolean?) As ActionResult
        ' GetValueOrDefault turns a missing flag into False, so the message appears only after a
        ' failed delete redirect.
        If saveChangesError.GetValueOrDefault Then
            ViewBag.ErrorMessage = "Não foi possível salvar as alterações, tente novamente e so problema persistir avise o administrador."
        End If

        Return View(db.Estudantes.Find(id))
    End Function

    ' POST: /Estudante/Delete/5

    <HttpPost()> _
    <ActionName("Delete")> _
    Function DeleteConfirmed(ByVal id As Integer) As ActionResult
        ' ActionName maps this POST handler to the Delete URL.
        Try

            Dim estudante As Estudante = db.Estudantes.Find(id)
            db.Estudantes.Remove(estudante)
            db.SaveChanges()

        Catch ex As DataException
            ' On failure the user returns to the GET Delete page with saveChangesError set, which
            ' shows the error message.
            Return RedirectToAction("Delete",
                                    New System.Web.Routing.RouteValueDictionary() From {{"id", id},
                                                                                        {"saveChangesError", True}})
        End Try

        Return RedirectToAction("Index")
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        db.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
