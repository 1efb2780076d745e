Imports System.ComponentModel.DataAnnotations
Imports Xunit

Public Class ModelosTests

    ''' <summary>
    ''' Runs every DataAnnotations rule on the model, including property-level ones because
    ''' validateAllProperties is True, and keeps only the messages; an empty list means the model is
    ''' valid.
    ''' </summary>
    Private Shared Function Erros(ByVal modelo As Object) As List(Of String)
        Dim resultados As New List(Of ValidationResult)
        Validator.TryValidateObject(modelo, New ValidationContext(modelo, Nothing, Nothing), resultados, True)
        Return resultados.Select(Function(r) r.ErrorMessage).ToList()
    End Function

    <Fact>
    Public Sub LogOnModelPedeUtilizadorESenha()
        ' With nothing set there are two errors, and filling both user name and password clears
        ' them.
        Assert.Equal(2, Erros(New LogOnModel()).Count)
        Assert.Empty(Erros(New LogOnModel With {.UserName = "ana", .Password = "x"}))
    End Sub

    <Fact>
    Public Sub RegisterModelAplicaAsSuasRegras()
        Assert.Equal(3, Erros(New RegisterModel()).Count)
        Dim modelo As New RegisterModel With {.UserName = "ana", .Email = "ana@escola", .Password = "12345", .ConfirmPassword = "12345"}
        ' Each step fixes one fault so exactly one message remains: a five-character password
        ' trips the length rule, then a six-character one trips the confirmation comparison.
        Assert.Equal({"The Password must be at least 6 characters long."}, Erros(modelo))
        modelo.Password = "123456"
        Assert.Equal({"The password and confirmation password do not match."}, Erros(modelo))
        modelo.ConfirmPassword = "123456"
        Assert.Empty(Erros(modelo))
    End Sub

End Class
