' Declares the action keys for speed dial group members, mapping each IActionBasic property to one
' of six constants. GetAllActions fills a new Hashtable only through AddBasicActionsToHashTable,
' handing it this instance and the includeSubActions flag.
Imports Unique.CoreBase.ActionBase
Namespace Actions
Public Class SpeedDialGroupMember
  Implements IActionClass
  Implements IActionBasic

  ''' <summary>
  ''' Matches the type name, but ActionGroupName does not read it and takes its text from
  ''' GetType.Name instead.
  ''' </summary>
  Public Const ClassName = "SpeedDialGroupMember"

  Public Const Insert = "SpeedDialGroupMember.INSERT"
  Public Const InsertBegin = "SpeedDialGroupMember.INSERT.BEGIN"
  Public Const Update = "SpeedDialGroupMember.UPDATE"
  Public Const Delete = "SpeedDialGroupMember.DELETE"
  Public Const List = "SpeedDialGroupMember.LIST"
  ''' <summary>
  ''' Select is escaped with brackets because it is a Visual Basic keyword.
  ''' </summary>
  Public Const [Select] = "SpeedDialGroupMember.SELECT"

  Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
    Get
      ' Returns Delete. No basic key of this class returns Nothing.
      Return Delete
    End Get
  End Property

  Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
    Get
      Return InsertBegin
    End Get
  End Property

  Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
    Get
      Return Insert
    End Get
  End Property

  Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
    Get
      Return List
    End Get
  End Property

  Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
    Get
      Return [Select]
    End Get
  End Property

  Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
    Get
      Return Update
    End Get
  End Property

  Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
    Get
      Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
    End Get
  End Property
  Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
    Dim returnValue As New System.Collections.Hashtable

    ' No sub-actions are defined, so this method makes the same call whether includeSubActions is
    ' true or false.
    AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)
    If includeSubActions Then
    End If
    Return returnValue
  End Function

End Class
End Namespace
