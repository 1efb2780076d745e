@Code
    ViewBag.Title = "Home"
End Code
<h2>@ViewData("Message")</h2>
