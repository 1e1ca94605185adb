''' <summary>
''' One key that a list controller puts into the ModelState of each load: either a fixed value
''' (ColumnName empty) or the value of a column of the parent row (ColumnName set), under
''' KeyInModelState.
''' </summary>
Public Class UniqueModelStateItem

    ''' <summary>
    ''' Makes the keys that name a value of another part of the model, such as
    ''' "SearchController_SearchGroup".
    ''' </summary>
    Public NotInheritable Class ModelKeys
        Private Sub New()
        End Sub

        Public Shared Function CreateForeignModelKey(owner As String, key As String) As String
            Return owner & "_" & key
        End Function
    End Class

    ''' <summary>
    ''' The parent row's column of the same name goes into the model under that name.
    ''' </summary>
    Public Sub New(columnName As String)
        Me.New(columnName, columnName)
    End Sub

    ''' <summary>
    ''' The parent row's column goes into the model under keyInModelState.
    ''' </summary>
    Public Sub New(columnName As String, keyInModelState As String)
        Me.ColumnName = columnName
        Me.KeyInModelState = keyInModelState
    End Sub

    ''' <summary>
    ''' A fixed value goes into the model under keyInModelState.
    ''' </summary>
    Public Sub New(keyInModelState As String, valueInModelState As Object)
        Me.New(keyInModelState, valueInModelState, System.Data.DbType.Object)
    End Sub

    Public Sub New(keyInModelState As String, valueInModelState As Object, dbType As System.Data.DbType)
        Me.New(keyInModelState, valueInModelState, dbType, False)
    End Sub

    ''' <summary>
    ''' With reAddIfMissing, the key is put back into a load's model whenever it is missing there.
    ''' </summary>
    Public Sub New(keyInModelState As String, valueInModelState As Object, dbType As System.Data.DbType, reAddIfMissing As Boolean)
        Me.ColumnName = String.Empty
        Me.KeyInModelState = keyInModelState
        Me.ValueInModelState = valueInModelState
        Me.DbType = dbType
        Me.ReAddIfMissing = reAddIfMissing
    End Sub

    Public Shared Function CreateForConstant(keyInModelState As String, valueInModelState As Object) As UniqueModelStateItem
        Return New UniqueModelStateItem(keyInModelState, valueInModelState)
    End Function

    ''' <summary>
    ''' A fixed value; reAddIfMissing puts the key back into a load's model whenever it is missing
    ''' there, includeIfValueIsNothing sends it even when the value is Nothing.
    ''' </summary>
    Public Shared Function CreateForConstant(keyInModelState As String, valueInModelState As Object, reAddIfMissing As Boolean, includeIfValueIsNothing As Boolean) As UniqueModelStateItem
        Return New UniqueModelStateItem(keyInModelState, valueInModelState, System.Data.DbType.Object, reAddIfMissing) With {.IncludeIfValueIsNothing = includeIfValueIsNothing}
    End Function

    Public Shared Function CreateForParentColumn(columnName As String) As UniqueModelStateItem
        Return New UniqueModelStateItem(columnName)
    End Function

    Public ReadOnly Property ColumnName As String
    Public ReadOnly Property KeyInModelState As String
    Public Property ValueInModelState As Object
    Public ReadOnly Property DbType As System.Data.DbType
    Public ReadOnly Property ReAddIfMissing As Boolean
    ''' <summary>
    ''' A fixed value that is Nothing goes into the model only when this is set.
    ''' </summary>
    Public Property IncludeIfValueIsNothing As Boolean

    ''' <summary>
    ''' Whether the item goes into a model: a fixed value that is Nothing only when
    ''' IncludeIfValueIsNothing is set.
    ''' </summary>
    Public Function ShouldIncludeItem() As Boolean
        Return ValueInModelState IsNot Nothing OrElse IncludeIfValueIsNothing
    End Function

End Class
