' Declares the action keys for speed dial groups, which expose all six basic operations through
' their constants. GetAllActions adds the basic entries through AddBasicActionsToHashTable. When
' includeSubActions is true, it also adds one extra select-by-number action.
Imports Unique.CoreBase.ActionBase
Namespace Actions
Public Class SpeedDialGroup
  Implements IActionClass
  Implements IActionBasic

  Public Const ClassName = "SpeedDialGroup"

  Public Const Insert = "SpeedDialGroup.INSERT"
  Public Const InsertBegin = "SpeedDialGroup.INSERT.BEGIN"
  Public Const Update = "SpeedDialGroup.UPDATE"
  Public Const Delete = "SpeedDialGroup.DELETE"
  Public Const List = "SpeedDialGroup.LIST"
  ''' <summary>
  ''' Bracketed because Select is a Visual Basic keyword, and it is referenced as [Select] inside
  ''' the class.
  ''' </summary>
  Public Const [Select] = "SpeedDialGroup.SELECT"

  ''' <summary>
  ''' Extends the Select key "SpeedDialGroup.SELECT" with the mixed-case suffix ".ByNumber".
  ''' </summary>
  Public Const SelectByNumber = "SpeedDialGroup.SELECT.ByNumber"

  Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
    Get
      Return Delete
    End Get
  End Property

  ''' <summary>
  ''' InsertBegin's key is the Insert key plus ".BEGIN", so the two differ only in that suffix.
  ''' </summary>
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

    ' Passes includeSubActions through, then adds the one sub-action only when the flag is true.
    AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)
    If includeSubActions Then
      ' The Execute values are passed Server first, in the same order as the script history
      ' groups.
      AddBasic.AddActionToHashTable(returnValue, SelectByNumber, Execute.Server, Execute.Client, Execute.BusinessObject)
    End If
    Return returnValue
  End Function


End Class
End Namespace
