@ModelType UniversidadeLanvevio.UniversidadeLanvevio.Models.Estudante
<p>Nome: @Model.Nome</p>
<p>Sobrenome: @Model.SobreNome</p>
<p>Data de matrícula: @Model.DataMatricula.ToString("yyyy-MM-dd")</p>
