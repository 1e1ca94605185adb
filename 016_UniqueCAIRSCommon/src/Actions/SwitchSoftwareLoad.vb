' Declares the action keys for switch software loads, covering the six basic operations and one
' list-by-switch-type variant. GetAllActions adds the basic entries through
' AddBasicActionsToHashTable for this instance. It adds ListBySwitchType only when
' includeSubActions is true.
Imports Unique.CoreBase.ActionBase
Namespace Actions
Public Class SwitchSoftwareLoad
  Implements IActionClass
  Implements IActionBasic

  Public Const ClassName = "SwitchSoftwareLoad"

  Public Const Insert = "SwitchSoftwareLoad.INSERT"
  Public Const InsertBegin = "SwitchSoftwareLoad.INSERT.BEGIN"
  Public Const Update = "SwitchSoftwareLoad.UPDATE"
  Public Const Delete = "SwitchSoftwareLoad.DELETE"
  Public Const List = "SwitchSoftwareLoad.LIST"
  ''' <summary>
  ''' Bracketed because Select is a Visual Basic keyword, while the key text itself is the plain
  ''' "SwitchSoftwareLoad.SELECT".
  ''' </summary>
  Public Const [Select] = "SwitchSoftwareLoad.SELECT"

  ''' <summary>
  ''' Extends the List key, giving "SwitchSoftwareLoad.LIST.ListBySwitchType", and the suffix
  ''' repeats the constant's name.
  ''' </summary>
  Public Const ListBySwitchType = "SwitchSoftwareLoad.LIST.ListBySwitchType"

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
      ' Based on the runtime type name rather than ClassName.
      Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
    End Get
  End Property
  Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
    Dim returnValue As New System.Collections.Hashtable

    AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)
    If includeSubActions Then
      ' Registered with Client, Server and BusinessObject, in that order.
      AddBasic.AddActionToHashTable(returnValue, ListBySwitchType, Execute.Client, Execute.Server, Execute.BusinessObject)
    End If
    ' The returned table is newly built on every call.
    Return returnValue
  End Function

End Class
End Namespace
