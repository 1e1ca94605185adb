' Declares the action keys for detailed switch features, with all six basic operations plus a
' by-switch list and a delete-from-list action. GetAllActions adds the basic entries through
' AddBasicActionsToHashTable for this instance. When includeSubActions is true, it also registers
' those two sub-actions with Client, Server and BusinessObject.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class SwitchFeaturesDetailed
  Implements IActionClass
  Implements IActionBasic


  Public Const ClassName = "SwitchFeaturesDetailed"

  Public Const Insert = "SwitchFeaturesDetailed.INSERT"
  Public Const InsertBegin = "SwitchFeaturesDetailed.INSERT.BEGIN"
  Public Const Update = "SwitchFeaturesDetailed.UPDATE"
  Public Const Delete = "SwitchFeaturesDetailed.DELETE"
  Public Const List = "SwitchFeaturesDetailed.LIST"
  Public Const [Select] = "SwitchFeaturesDetailed.SELECT"
  ''' <summary>
  ''' ListBySwitch extends the List key, while DeleteFromList extends the Delete key rather than
  ''' List, giving "SwitchFeaturesDetailed.DELETE.FromList".
  ''' </summary>
  Public Const ListBySwitch = "SwitchFeaturesDetailed.LIST.BySwitch"
  Public Const DeleteFromList = "SwitchFeaturesDetailed.DELETE.FromList"


  Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
    Get
      ' Returns the plain Delete key. DeleteFromList is a separate sub-action and no interface
      ' property returns it.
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
      ' Reads GetType.Name at run time, so it does not depend on ClassName.
      Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
    End Get
  End Property
  Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
    Dim returnValue As New System.Collections.Hashtable

    ' Runs unconditionally, and the If below only adds to what this call puts in the table.
    AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)
    If includeSubActions Then
      AddBasic.AddActionToHashTable(returnValue, ListBySwitch, Execute.Client, Execute.Server, Execute.BusinessObject)
      AddBasic.AddActionToHashTable(returnValue, DeleteFromList, Execute.Client, Execute.Server, Execute.BusinessObject)
    End If
    Return returnValue
  End Function

End Class
End Namespace
