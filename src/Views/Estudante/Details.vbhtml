@ModelType UniversidadeLanvevio.UniversidadeLanvevio.Models.Estudante
@Code
    ViewBag.Title = "Detalhes"
End Code
<h2>Detalhes</h2>
@Html.Partial("_Dados")
<p>@Html.ActionLink("Editar", "Edit", New With {.id = Model.EstudanteID}) | @Html.ActionLink("Voltar à lista", "Index")</p>
