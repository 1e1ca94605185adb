' Declares the action keys for main script history. Its basic operations are insert, list and
' update, while delete, begin-insert and select return Nothing. GetAllActions adds the basic
' entries through AddBasicActionsToHashTable. When includeSubActions is true, it also adds one
' extra list action and one extra update action.
Imports Unique.CoreBase.ActionBase
Namespace Actions
Public Class SetMainScriptHistory
  Implements IActionClass
  Implements IActionBasic


  Public Const ClassName = "SetMainScriptHistory"

  Public Const Insert = "SetMainScriptHistory.INSERT"
  Public Const List = "SetMainScriptHistory.LIST"
  Public Const Update = "SetMainScriptHistory.UPDATE"
  ''' <summary>
  ''' ListScriptArguments extends the List key and CancelScheduledRequest extends the Update key,
  ''' each with a mixed-case suffix.
  ''' </summary>
  Public Const ListScriptArguments = "SetMainScriptHistory.LIST.ListScriptArguments"
  Public Const CancelScheduledRequest = "SetMainScriptHistory.UPDATE.CancelScheduledRequest"

  Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
    Get
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
    Get
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
    Get
      ' Insert has a key here, while InsertBeginKey returns Nothing.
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
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
    Get
      ' Returns the Update constant, which is the prefix of CancelScheduledRequest's key.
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

    AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)
    If includeSubActions Then
      ' Both sub-actions pass the same three Execute values as the other groups, but list Server
      ' first.
      AddBasic.AddActionToHashTable(returnValue, ListScriptArguments, Execute.Server, Execute.Client, Execute.BusinessObject)
      AddBasic.AddActionToHashTable(returnValue, CancelScheduledRequest, Execute.Server, Execute.Client, Execute.BusinessObject)
    End If

    Return returnValue
  End Function

End Class
End Namespace
