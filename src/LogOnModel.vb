' Holds the fields a sign-in form posts back: user name and password are required by validation,
' the password is marked for masked input, and the remember-me flag is an optional Boolean.
Imports System
Imports System.ComponentModel.DataAnnotations


Public Class LogOnModel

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

    Private passwordValue As String

    <Required()> _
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

    Private rememberMeValue As Boolean

    ''' <summary>
    ''' Carries no Required attribute and, as a Boolean, is False when never set.
    ''' </summary>
    <Display(Name:="Remember me?")> _
    Public Property RememberMe() As Boolean
        Get
            Return rememberMeValue
        End Get
        Set(ByVal value As Boolean)
            rememberMeValue = value
        End Set
    End Property

End Class
