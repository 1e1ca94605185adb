' Pairs a database view's name with the query text that defines it.
Imports System.ComponentModel.DataAnnotations

Namespace Root.DAOCore.DDL.Component
Public Class DBView

    Public Name As String
    Public QueryText As String

End Class
End Namespace
