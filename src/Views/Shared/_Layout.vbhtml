<!DOCTYPE html>
<html>
<head>
    <meta charset="utf-8" />
    <title>@ViewBag.Title - Universidade Lanvevio</title>
</head>
<body>
    <h1>Universidade Lanvevio</h1>
    <ul>
        <li>@Html.ActionLink("Home", "Index", "Home")</li>
        <li>@Html.ActionLink("Sobre", "About", "Home")</li>
        <li>@Html.ActionLink("Estudantes", "Index", "Estudante")</li>
    </ul>
    @RenderBody()
</body>
</html>
