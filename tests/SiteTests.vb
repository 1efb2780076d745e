Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>
''' Runs against the site as the start command serves it, on http://127.0.0.1:8080/.
''' Students created here have an old date and a name without "a", so the seeded pages stay as they are.
''' </summary>
Public Class SiteTests

    ''' <summary>
    ''' One client is shared by every test, and relative URLs resolve against this base, so "" is
    ''' the home page.
    ''' </summary>
    Private Shared ReadOnly Site As New HttpClient With {.BaseAddress = New Uri("http://127.0.0.1:8080/")}

    ''' <summary>
    ''' Sends a GET when no fields are given, otherwise a form-encoded POST, and blocks on Result,
    ''' so each request finishes before the next step runs.
    ''' </summary>
    Private Shared Function Pedir(ByVal url As String, Optional ByVal campos As Object = Nothing) As HttpResponseMessage
        If campos Is Nothing Then Return Site.GetAsync(url).Result
        Return Site.PostAsync(url, New FormUrlEncodedContent(campos)).Result
    End Function

    ''' <summary>
    ''' Decodes HTML entities so assertions can match text such as "Página" as plain characters.
    ''' </summary>
    Private Shared Function Ler(ByVal url As String, Optional ByVal campos As Object = Nothing) As String
        Return WebUtility.HtmlDecode(Pedir(url, campos).Content.ReadAsStringAsync().Result)
    End Function

    ''' <summary>
    ''' Expects name, value pairs in turn, for example Campos("a", "1", "b", "2") gives a=1 and b=2;
    ''' Campos() gives an empty form, which still makes Pedir send a POST.
    ''' </summary>
    Private Shared Function Campos(ByVal ParamArray pares() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For i = 0 To pares.Length - 1 Step 2
            d(pares(i)) = pares(i + 1)
        Next
        Return d
    End Function

    ''' <summary>
    ''' Posts the search field strCriterio to the student list and returns the decoded page.
    ''' </summary>
    Private Shared Function Procurar(ByVal texto As String) As String
        Return Ler("Estudante", Campos("strCriterio", texto))
    End Function

    ''' <summary>Creates a student through the site and returns its id.</summary>
    Private Shared Function Criar(ByVal sobreNome As String) As String
        Ler("Estudante/Create", Campos("Nome", "Teste", "SobreNome", sobreNome, "DataMatricula", "1999-01-01"))
        ' The id comes from the first Edit link in the results, so the surname must be unique;
        ' when nothing matches, the result is an empty string.
        Return Regex.Match(Procurar(sobreNome), "/Estudante/Edit/(\d+)").Groups(1).Value
    End Function

    Private Shared Function NovoNome() As String
        ' Ticks make each surname unique per call, and the name contains no "a".
        Return "Zteste" & DateTime.Now.Ticks
    End Function

    <Fact>
    Public Sub PaginasDaCasaNoLayout()
        Dim casa = Ler("")
        Assert.Contains("Bem Vindo a Universidade Lanvevio", casa)
        Assert.Contains("href=""/Estudante""", casa)
        Dim sobre = Pedir("Home/About")
        Assert.Equal(HttpStatusCode.OK, sobre.StatusCode)
        Assert.Contains("href=""/Home/About""", sobre.Content.ReadAsStringAsync().Result)
    End Sub

    <Fact>
    Public Sub ErroMostraAVistaDeErro()
        ' A non-numeric id makes the request fail, so the site must answer 500 with its error
        ' view.
        Dim resposta = Pedir("Estudante/Details/abc")
        Assert.Equal(HttpStatusCode.InternalServerError, resposta.StatusCode)
        Assert.Contains("ocorreu um erro", resposta.Content.ReadAsStringAsync().Result)
    End Sub

    <Fact>
    Public Sub ListaPaginaOrdenaEProcura()
        Dim lista = Ler("Estudante")
        ' The first page is sorted by surname and stops before Justice, which shows up on page 2
        ' below.
        Assert.Matches("(?s)Alonso.*Anand.*Farias", lista)
        Assert.DoesNotContain("Justice", lista)
        Assert.Contains("Página 1 de", lista)
        Dim achados = Procurar("LI")
        Assert.Matches("(?s)Li<.*Olivetto", achados)
        Assert.DoesNotContain("Farias", achados)
        ' Newest enrollment dates come first: Farias and Olivetto before Anand or Norman.
        Assert.Matches("(?s)(Farias|Olivetto).*(Farias|Olivetto).*(Anand|Norman)", Ler("Estudante?ordenacaoOrdem=Data desc"))
        ' Follows the page-2 link exactly as the site wrote it on the results of a search for "A".
        Dim proxima = Regex.Match(Procurar("A"), "href=""([^""]*pagina=2[^""]*)""").Groups(1).Value
        Dim pagina2 = Ler(proxima)
        Assert.Matches("(?s)Justice.*Li<.*Norman", pagina2)
        Assert.DoesNotContain("Olivetto", pagina2)
    End Sub

    <Fact>
    Public Sub DetalhesDeUmEstudante()
        Dim detalhes = Ler("Estudante/Details/2")
        Assert.Contains("Miriam", detalhes)
        Assert.Contains("Alonso", detalhes)
        ' Expects the enrollment date rendered as 2002-09-01.
        Assert.Contains("2002-09-01", detalhes)
    End Sub

    <Fact>
    Public Sub CriarGuardaOuDevolveOFormulario()
        Dim nome = NovoNome()
        Assert.NotEmpty(Criar(nome))
        ' An unparseable date must return the form with the binding message and store nothing,
        ' which the search for the x-suffixed name confirms.
        Dim formulario = Ler("Estudante/Create", Campos("Nome", "Teste", "SobreNome", nome & "x", "DataMatricula", "abc"))
        Assert.Contains("The value 'abc' is not valid for DataMatricula.", formulario)
        Assert.DoesNotMatch("/Estudante/Edit/\d", Procurar(nome & "x"))
    End Sub

    <Fact>
    Public Sub EditarMudaOSobrenome()
        Dim id = Criar(NovoNome())
        Dim novo = NovoNome()
        ' Posts the full edit form, including the key EstudanteID, then checks that the student is
        ' found under the new surname.
        Ler("Estudante/Edit/" & id, Campos("EstudanteID", id, "Nome", "Teste", "SobreNome", novo, "DataMatricula", "1999-01-01"))
        Assert.Contains("/Estudante/Edit/" & id, Procurar(novo))
        ' An invalid date on edit returns the form with the binding error instead of saving.
        Assert.Contains("is not valid for DataMatricula", Ler("Estudante/Edit/" & id, Campos("EstudanteID", id, "Nome", "Teste", "SobreNome", novo, "DataMatricula", "x")))
    End Sub

    <Fact>
    Public Sub ApagarConfirmaERemove()
        Dim nome = NovoNome()
        Dim id = Criar(nome)
        Assert.Contains(nome, Ler("Estudante/Delete/" & id))
        ' The saveChangesError query flag alone makes the delete page show its save-failure
        ' message.
        Assert.Contains("Não foi possível salvar", Ler("Estudante/Delete/" & id & "?saveChangesError=True"))
        ' An empty POST to the same URL performs the deletion, while the GET above only shows the
        ' confirmation.
        Ler("Estudante/Delete/" & id, Campos())
        Assert.DoesNotContain("/Estudante/Edit/" & id, Procurar(nome))
    End Sub

End Class
