' Treats a Nothing list and a list with no items alike as empty.
Imports System.Collections

Public Class ListHelper


    Public Shared Function IsEmpty(lst As IList) As Boolean
        Return (lst Is Nothing OrElse lst.Count = 0)
    End Function
End Class
