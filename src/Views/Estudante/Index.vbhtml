@ModelType PagedList.PagedList(Of UniversidadeLanvevio.UniversidadeLanvevio.Models.Estudante)
@Code
    ViewBag.Title = "Estudantes"
End Code
<h2>Estudantes</h2>
<p>@Html.ActionLink("Criar novo", "Create")</p>
@Using Html.BeginForm()
    @<p>Procurar por nome: @Html.TextBox("strCriterio", ViewBag.CurrentFilter) <input type="submit" value="Procurar" /></p>
End Using
<table>
    <tr>
        <th>@Html.ActionLink("Sobrenome", "Index", New With {.ordenacaoOrdem = ViewBag.NomeOrdenacaoParm, .filtroAtual = ViewBag.CurrentFilter})</th>
        <th>Nome</th>
        <th>@Html.ActionLink("Data de matrícula", "Index", New With {.ordenacaoOrdem = ViewBag.DataOrdenacaoParm, .filtroAtual = ViewBag.CurrentFilter})</th>
        <th></th>
    </tr>
    @For Each item In Model
        @<tr>
            <td>@item.SobreNome</td>
            <td>@item.Nome</td>
            <td>@item.DataMatricula.ToString("yyyy-MM-dd")</td>
            <td>@Html.ActionLink("Editar", "Edit", New With {.id = item.EstudanteID}) |
                @Html.ActionLink("Detalhes", "Details", New With {.id = item.EstudanteID}) |
                @Html.ActionLink("Apagar", "Delete", New With {.id = item.EstudanteID})</td>
        </tr>
    Next
</table>
<p>Página @Model.PageNumber de @Model.PageCount</p>
@If Model.HasPreviousPage Then
    @Html.ActionLink("< Anterior ", "Index", New With {.pagina = Model.PageNumber - 1, .ordenacaoOrdem = ViewBag.CurrentSort, .filtroAtual = ViewBag.CurrentFilter})
End If
@If Model.HasNextPage Then
    @Html.ActionLink("Próxima >", "Index", New With {.pagina = Model.PageNumber + 1, .ordenacaoOrdem = ViewBag.CurrentSort, .filtroAtual = ViewBag.CurrentFilter})
End If
