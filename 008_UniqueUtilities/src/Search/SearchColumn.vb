' Holds the display and search settings for one column: its name, caption, data type and two
' hiding flags. IsVisibleInSearch combines both flags, so a column appears in search only when
' neither flag is set.
Namespace Search
Public Class SearchColumn

    Public Sub New(ByVal p_columnName As String, _
                   ByVal p_hidden As Boolean, _
                   ByVal p_caption As String, _
                   ByVal p_dataType As Type, _
                   Optional p_hideInSearch As Boolean = False)

        Me.ColumnName = p_columnName
        Me.Hidden = p_hidden
        Me.Caption = p_caption
        Me.DataType = p_dataType
        Me.HideInSearch = p_hideInSearch

    End Sub

    Public Property ColumnName As String
    ''' <summary>
    ''' Hidden and HideInSearch are overridable, so a subclass can change what IsVisibleInSearch
    ''' reports without touching that property.
    ''' </summary>
    Public Overridable Property Hidden As Boolean
    Public Property Caption As String
    Public Property DataType As Type
    Public Overridable Property HideInSearch As Boolean

    Public ReadOnly Property IsVisibleInSearch As Boolean
        Get

            If Me.HideInSearch Then Return False

            If Me.Hidden Then Return False

            Return True
        End Get
    End Property
End Class
End Namespace
