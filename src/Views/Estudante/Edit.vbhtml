@ModelType UniversidadeLanvevio.UniversidadeLanvevio.Models.Estudante
@Code
    ViewBag.Title = "Editar"
End Code
<h2>Editar estudante</h2>
@Using Html.BeginForm()
    @Html.HiddenFor(Function(m) m.EstudanteID)
    @Html.Partial("_Campos")
    @<input type="submit" value="Salvar" />
End Using
<p>@Html.ActionLink("Voltar à lista", "Index")</p>
