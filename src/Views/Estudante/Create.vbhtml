@ModelType UniversidadeLanvevio.UniversidadeLanvevio.Models.Estudante
@Code
    ViewBag.Title = "Criar"
End Code
<h2>Criar estudante</h2>
@Using Html.BeginForm()
    @Html.Partial("_Campos")
    @<input type="submit" value="Criar" />
End Using
<p>@Html.ActionLink("Voltar à lista", "Index")</p>
