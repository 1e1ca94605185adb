' Declares the action keys for speed dial group management, covering the six basic operations and
' no sub-actions. Each IActionBasic property returns its matching constant. GetAllActions returns
' whatever AddBasicActionsToHashTable adds for this instance into a new Hashtable.
Imports Unique.CoreBase.ActionBase
Namespace Actions
Public Class SpeedDialGroupManagement
  Implements IActionClass
  Implements IActionBasic

  Public Const ClassName = "SpeedDialGroupManagement"

  Public Const Insert = "SpeedDialGroupManagement.INSERT"
  ''' <summary>
  ''' Built from the Insert key plus ".BEGIN". Every key here is the class name, a dot and an
  ''' upper-case verb.
  ''' </summary>
  Public Const InsertBegin = "SpeedDialGroupManagement.INSERT.BEGIN"
  Public Const Update = "SpeedDialGroupManagement.UPDATE"
  Public Const Delete = "SpeedDialGroupManagement.DELETE"
  Public Const List = "SpeedDialGroupManagement.LIST"
  ''' <summary>
  ''' Bracketed because Select is a reserved word in Visual Basic.
  ''' </summary>
  Public Const [Select] = "SpeedDialGroupManagement.SELECT"

  Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
    Get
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
      ' Derived from the runtime type name, independent of the ClassName constant above.
      Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
    End Get
  End Property
  Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
    Dim returnValue As New System.Collections.Hashtable

    ' This call is the only source of entries, and nothing else is added whatever the value of
    ' includeSubActions.
    AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)
    If includeSubActions Then
    End If
    Return returnValue
  End Function

End Class
End Namespace
