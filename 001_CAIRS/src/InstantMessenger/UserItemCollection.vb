' Holds UserItem objects in a BindingList and a Guid-keyed Dictionary; Add and RemoveMissing
' update both together so each Guid appears once in each.
Imports System.ComponentModel
Imports Unique.Framework.InstantMessenger
Namespace InstantMessenger
Public Class UserItemCollection

    Public Property List As New BindingList(Of UserItem)
    Public Property Dict As New Dictionary(Of Guid, UserItem)

    Public Function Add(ByVal u As UserItem, Optional customCaption As String = Nothing) As Boolean

        If (Dict.ContainsKey(u.Guid)) Then
            ' already added this guy - perhaps bad user guid data
            Return False
        End If

        If customCaption IsNot Nothing Then
            ' A custom caption yields a new UserItem with only UserName and Guid set, so the
            ' caller's object is left unchanged.
            u = New UserItem With {.UserName = customCaption, .Guid = u.Guid}
        End If

        Dict.Add(u.Guid, u)
        List.Add(u)

        Return True
    End Function

    ' PURPOSE: remove users who are no longer part of team / group
    Public Sub RemoveMissing(ByVal currentUserGuids As HashSet(Of Guid))
        ' Walks backwards so RemoveAt does not shift items yet to be checked.
        For i = List.Count - 1 To 0 Step -1
            Dim u = List(i)
            If (Not currentUserGuids.Contains(u.Guid)) Then
                List.RemoveAt(i)
                Dict.Remove(u.Guid)
            End If
        Next
    End Sub
End Class
End Namespace
