' Declares the action keys for switch software management, whose basic operations are list, select
' and update, while delete, insert and begin-insert return Nothing. GetAllActions adds the basic
' entries through AddBasicActionsToHashTable. When includeSubActions is true, it also adds export,
' import and select-details actions, each extending a different basic key.
Imports Unique.CoreBase.ActionBase
Namespace Actions
Public Class SwitchSoftwareManagement
  Implements IActionClass
  Implements IActionBasic

  Public Const ClassName = "SwitchSoftwareManagement"

  Public Const Update = "SwitchSoftwareManagement.UPDATE"
  Public Const List = "SwitchSoftwareManagement.LIST"
  Public Const [Select] = "SwitchSoftwareManagement.SELECT"

  ''' <summary>
  ''' Each sub-action key extends a different basic key: ImportSoftware under UPDATE, ExportSoftware
  ''' under LIST and SelectDetails under SELECT.
  ''' </summary>
  Public Const ImportSoftware = "SwitchSoftwareManagement.UPDATE.ImportSoftware"
  Public Const ExportSoftware = "SwitchSoftwareManagement.LIST.ExportSoftware"
  Public Const SelectDetails = "SwitchSoftwareManagement.SELECT.SelectDetails"

  Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
    Get
      ' Returns Nothing here and in the two insert keys, so this group declares no delete or
      ' insert key.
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

    AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)
    If includeSubActions Then
      ' Export is registered before import, and all three calls pass Client, Server and
      ' BusinessObject.
      AddBasic.AddActionToHashTable(returnValue, ExportSoftware, Execute.Client, Execute.Server, Execute.BusinessObject)
      AddBasic.AddActionToHashTable(returnValue, ImportSoftware, Execute.Client, Execute.Server, Execute.BusinessObject)
      AddBasic.AddActionToHashTable(returnValue, SelectDetails, Execute.Client, Execute.Server, Execute.BusinessObject)
    End If
    ' A new Hashtable is built per call, so callers can change it without affecting later calls.
    Return returnValue
  End Function


End Class
End Namespace
