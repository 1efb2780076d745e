' Stand-in for the PagedList library, which no registry here serves: only what the project calls.
' ToPagedList takes a zero-based page index and a page size, and reads just that page of the query.
Imports System.Runtime.CompilerServices

Namespace Global.PagedList

    Public Class PagedList(Of T)
        Inherits List(Of T)

        Public Property PageNumber As Integer
        Public Property PageCount As Integer

        Public ReadOnly Property HasPreviousPage As Boolean
            Get
                Return PageNumber > 1
            End Get
        End Property

        Public ReadOnly Property HasNextPage As Boolean
            Get
                Return PageNumber < PageCount
            End Get
        End Property

    End Class

    Public Module PagedListExtensions

        <Extension()> _
        Public Function ToPagedList(Of T)(ByVal source As IQueryable(Of T), ByVal index As Integer, ByVal pageSize As Integer) As PagedList(Of T)
            Dim pagina As New PagedList(Of T) With {.PageNumber = index + 1, _
                .PageCount = CInt(Math.Ceiling(source.Count() / pageSize))}
            pagina.AddRange(source.Skip(index * pageSize).Take(pageSize))
            Return pagina
        End Function

    End Module

End Namespace
