' Holds the fields a registration form posts back, with every rule expressed by attributes: user
' name, email and password are required, the password must be 6 to 100 characters, and the
' confirmation must match it.
Imports System
Imports System.ComponentModel.DataAnnotations
Imports System.Web.Mvc


Public Class RegisterModel

    Private userNameValue As String

    <Required()> _
    <Display(Name:="User name")> _
    Public Property UserName() As String
        Get
            Return userNameValue
        End Get
        Set(ByVal value As String)
            userNameValue = value
        End Set
    End Property

    Private emailValue As String

    <Required()> _
    <DataType(DataType.EmailAddress)> _
    <Display(Name:="Email address")> _
    Public Property Email() As String
        Get
            Return emailValue
        End Get
        Set(ByVal value As String)
            emailValue = value
        End Set
    End Property

    Private passwordValue As String

    ''' <summary>
    ''' In the length message {0} becomes the display name and {2} the minimum, so a 5-character
    ''' entry reads "The Password must be at least 6 characters long."
    ''' </summary>
    <Required()> _
    <StringLength(100, ErrorMessage:="The {0} must be at least {2} characters long.", MinimumLength:=6)> _
    <DataType(DataType.Password)> _
    <Display(Name:="Password")> _
    Public Property Password() As String
        Get
            Return passwordValue
        End Get
        Set(ByVal value As String)
            passwordValue = value
        End Set
    End Property

    Private confirmPasswordValue As String

    ''' <summary>
    ''' Not marked Required, yet an empty confirmation still fails the comparison whenever Password
    ''' is set.
    ''' </summary>
    <DataType(DataType.Password)> _
    <Display(Name:="Confirm password")> _
    <Compare("Password", ErrorMessage:="The password and confirmation password do not match.")> _
    Public Property ConfirmPassword() As String
        Get
            Return confirmPasswordValue
        End Get
        Set(ByVal value As String)
            confirmPasswordValue = value
        End Set
    End Property

End Class
