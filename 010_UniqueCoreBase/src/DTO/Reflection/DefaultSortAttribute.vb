' Property attribute giving a column's default sort priority and direction. The constructors
' chain, so omitted arguments default to priority 0 and Ascending.
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore

Namespace DTO.Reflection
    ''' <summary>
    ''' Set the column by with you wish to sort by default
    ''' </summary>
    ''' <remarks></remarks>
    <AttributeUsage(AttributeTargets.Property)> _
    Public Class DefaultSortAttribute
        Inherits Attribute

        Sub New()
            Me.New(0)
        End Sub

        Sub New(ByVal p_sortPriority As Byte)
            Me.New(p_sortPriority, Root.DAOCore.DAODataCommand.SortItem.SortDirection.Ascending)
        End Sub
        Sub New(ByVal p_sortPriority As Byte, ByVal p_sortDirection As Root.DAOCore.DAODataCommand.SortItem.SortDirection)
            Me.SortPriority = p_sortPriority
            Me.SortDirection = p_sortDirection
        End Sub

        ''' <summary>
        ''' In GetDefaultSortList, lower priority values sort first, and only the first property
        ''' found for each priority is kept.
        ''' </summary>
        Public Property SortPriority() As Byte
        Public Property SortDirection() As Root.DAOCore.DAODataCommand.SortItem.SortDirection
    End Class
End Namespace
