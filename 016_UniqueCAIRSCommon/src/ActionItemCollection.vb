''' <summary>
''' Keeps an ordered list of ActionItem objects on top of CollectionBase. The public Add, Insert,
''' Remove and indexer calls go through the inner List, which runs the overridden hooks below, so
''' only objects whose type is exactly ActionItem get stored. Lookups by key are case-insensitive in
''' the string indexer but case-sensitive in Contains.
''' </summary>
Public Class ActionItemCollection

    Inherits System.Collections.CollectionBase

    Public Function Add(value As ActionItem) As Integer

        ' Returns the zero-based position the item was stored at. Nothing here checks Contains
        ' first, so items with duplicate keys can be added.
        Return (MyBase.List.Add(value))

    End Function

    Public Function IndexOf(value As ActionItem) As Integer

        Return (MyBase.List.IndexOf(value))

    End Function

    Public Sub Insert(index As Integer, value As ActionItem)

        MyBase.List.Insert(index, value)

    End Sub


    Public Sub Remove(value As ActionItem)

        ' Matching uses the list's own equality check, unlike Contains, which compares ActionKey
        ' values.
        MyBase.List.Remove(value)

    End Sub

    Public Function Contains(value As ActionItem) As Boolean

        Dim key As ActionItem
        For Each key In List
            ' This comparison is case-sensitive. With an item keyed "Save", Contains for an item
            ' keyed "save" returns False, while Item("save") finds it. Passing Nothing throws when
            ' value.ActionKey is read.
            If key.ActionKey = value.ActionKey Then Return True
        Next
        Return False

    End Function

    Protected Overrides Sub OnInsert(index As Integer, value As Object)

        ' The comparison requires an exact type, so a class derived from ActionItem is rejected as
        ' well. A Nothing value fails at GetType instead of being stored.
        If Not (value.GetType Is System.Type.GetType("Unique.CAIRS.Common.ActionItem")) Then

            Throw New ArgumentException("value must be of type Unique.CAIRS.Common.ActionItem", "value")

        End If

    End Sub


    Protected Overrides Sub OnRemove(index As Integer, value As Object)

        If Not (value.GetType Is System.Type.GetType("Unique.CAIRS.Common.ActionItem")) Then

            Throw New ArgumentException("value must be of type Unique.CAIRS.Common.ActionItem.", "value")

        End If

    End Sub

    Protected Overrides Sub OnSet(index As Integer, oldValue As Object, newValue As Object)

        If Not (newValue.GetType Is System.Type.GetType("Unique.CAIRS.Common.ActionItem")) Then

            Throw New ArgumentException("newValue must be of type Unique.CAIRS.Common.ActionItem.", "newValue")

        End If

    End Sub

    Protected Overrides Sub OnValidate(value As Object)

        ' OnValidate runs before every add, insert, remove and set, so the other hooks repeat this
        ' check.
        If Not (value.GetType Is System.Type.GetType("Unique.CAIRS.Common.ActionItem")) Then

            Throw New ArgumentException("value must be of type Unique.CAIRS.Common.ActionItem.")

        End If

    End Sub

    Default Public Property Item(ByVal index As Integer) As ActionItem

        Get
            Return CType(MyBase.List(index), ActionItem)
        End Get
        Set(value As ActionItem)
            MyBase.List(index) = value
        End Set

    End Property

    Default Public ReadOnly Property Item(key As String) As ActionItem

        Get
            Return Item_GetByKey(key)
        End Get

    End Property

    Private Function Item_GetByKey(actionKey As String) As ActionItem

        Dim rmv As ActionItem
        For Each rmv In Me
            ' LCase on both sides makes the match case-insensitive. The first matching item is
            ' returned, and Nothing is returned when no key matches.
            If LCase(rmv.ActionKey) = LCase(actionKey) Then Return rmv
        Next
        Return Nothing

    End Function

End Class
