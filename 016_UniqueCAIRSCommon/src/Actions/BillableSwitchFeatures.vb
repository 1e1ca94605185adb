' Declares the action keys for billable switch features, a group whose only basic operation is
' list. Each key property returns a constant or Nothing, and GetAllActions builds a new Hashtable
' by passing this instance to AddBasicActionsToHashTable.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class BillableSwitchFeatures
  Implements IActionClass
  Implements IActionBasic


  Public Const ClassName = "BillableSwitchFeatures"

  ''' <summary>
  ''' This is the only key this group defines. ListKey returns it, while the other five IActionBasic
  ''' keys return Nothing.
  ''' </summary>
  Public Const List = "BillableSwitchFeatures.LIST"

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
      Return Nothing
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
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
    Get
      ' Uses the runtime type name rather than ClassName, so renaming the class changes the
      ' display name while ClassName keeps its old text.
      Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
    End Get
  End Property
  Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
    Dim returnValue As New System.Collections.Hashtable

    ' includeSubActions is only passed through here; this group adds no sub-actions of its own.
    AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)


    Return returnValue
  End Function

End Class
End Namespace
