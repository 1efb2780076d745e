@Code
    ViewBag.Title = "Erro"
End Code
<h2>Desculpe, ocorreu um erro ao processar o seu pedido.</h2>
