Public Class ReportDetailTable
    Public tableName As String
    Public displayName As String
    Public Sub New(tableName As String, displayName As String)
        Me.tableName = tableName
        Me.displayName = displayName
    End Sub
End Class
Public Class ColumnDef
    ''' <summary>
    ''' Set to true if the column is a dropdown
    ''' </summary>
    Public DropDown As Boolean


    ''' <summary>
    ''' Set to true if the field is a read only field
    ''' </summary>
    Public [ReadOnly] As Boolean

    ''' <summary>
    ''' Indicates if this field or property is required
    ''' </summary>
    Public Required As Boolean

    Public VisibleInSearch As Boolean

    Public cellFilter As String
    Public displayName As String
    Public field As String
    Public maxWidth As Long
    Public minWidth As Long
    Public resizable As Boolean
    Public sortable As Boolean
    Public visible As Boolean
    Public width As Long

    Public Sub New(DropDown As Boolean, [ReadOnly] As Boolean, Required As Boolean, VisibleInSearch As Boolean, cellFilter As String, displayName As String, field As String, maxWidth As Long, minWidth As Long, resizable As Boolean, sortable As Boolean, visible As Boolean, width As Long)
        Me.DropDown = DropDown
        Me.[ReadOnly] = [ReadOnly]
        Me.Required = Required
        Me.VisibleInSearch = VisibleInSearch

        Me.cellFilter = cellFilter
        Me.displayName = displayName
        Me.field = field
        Me.maxWidth = maxWidth
        Me.minWidth = minWidth
        Me.resizable = resizable
        Me.sortable = sortable
        Me.visible = visible
        Me.width = width
    End Sub

    Public Sub New()
    End Sub
End Class
Public Class Column
    Public columnName As String
    Public order As Long
    Public Sub New(columnName As String, order As Long)
        Me.columnName = columnName
        Me.order = order
    End Sub
End Class
