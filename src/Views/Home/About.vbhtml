@Code
    ViewBag.Title = "Sobre"
End Code
<h2>Sobre</h2>
<p>A Universidade Lanvevio: os seus estudantes, cursos e instrutores.</p>
