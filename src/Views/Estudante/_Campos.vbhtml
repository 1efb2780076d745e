@ModelType UniversidadeLanvevio.UniversidadeLanvevio.Models.Estudante
@Html.ValidationSummary(True)
<p>@Html.LabelFor(Function(m) m.Nome) @Html.EditorFor(Function(m) m.Nome) @Html.ValidationMessageFor(Function(m) m.Nome)</p>
<p>@Html.LabelFor(Function(m) m.SobreNome) @Html.EditorFor(Function(m) m.SobreNome) @Html.ValidationMessageFor(Function(m) m.SobreNome)</p>
<p>@Html.LabelFor(Function(m) m.DataMatricula) @Html.EditorFor(Function(m) m.DataMatricula) @Html.ValidationMessageFor(Function(m) m.DataMatricula)</p>
