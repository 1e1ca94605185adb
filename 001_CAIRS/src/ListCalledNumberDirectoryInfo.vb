' A list of called-number entries that gives their text forms in sorted order and checks whether a
' directory number is present.
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing

Public Class ListCalledNumberDirectoryInfo
    Inherits List(Of CalledNumberAppearanceInfo)

    Public Function BuildSortedListByValue() As List(Of String)
        ' Sorts the list itself in place with the entries' default comparer.
        Me.Sort()
        Dim lstSorted As New List(Of String)

        For Each nbr In Me
            lstSorted.Add(nbr.ToString)
        Next

        Return lstSorted
    End Function

    Public Function NumberExists(ByVal number As String) As Boolean
        For Each nbr In Me
            If nbr.DirectoryNumber = number Then Return True
        Next
        'nope.
        Return False
    End Function
End Class
