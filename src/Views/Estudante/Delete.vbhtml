@ModelType UniversidadeLanvevio.UniversidadeLanvevio.Models.Estudante
@Code
    ViewBag.Title = "Apagar"
End Code
<h2>Apagar estudante</h2>
<p>@ViewBag.ErrorMessage</p>
<h3>Tem a certeza de que quer apagar este estudante?</h3>
@Html.Partial("_Dados")
@Using Html.BeginForm()
    @<input type="submit" value="Apagar" />
End Using
<p>@Html.ActionLink("Voltar à lista", "Index")</p>
