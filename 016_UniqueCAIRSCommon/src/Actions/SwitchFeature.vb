' Declares the action keys for switch features: all six basic operations plus two list variants.
' GetAllActions lets AddBasicActionsToHashTable add the basic entries for this instance. When
' includeSubActions is true, it also adds GetDataForExport and ListDetailed with Client, Server
' and BusinessObject.
Imports Unique.CoreBase.ActionBase
Namespace Actions
Public Class SwitchFeature
  Implements IActionClass
  Implements IActionBasic

  Public Const ClassName = "SwitchFeature"

  Public Const Insert = "SwitchFeature.INSERT"
  Public Const InsertBegin = "SwitchFeature.INSERT.BEGIN"
  Public Const Update = "SwitchFeature.UPDATE"
  Public Const Delete = "SwitchFeature.DELETE"
  Public Const List = "SwitchFeature.LIST"
  Public Const [Select] = "SwitchFeature.SELECT"
  ''' <summary>
  ''' Both sub-action keys extend the List key "SwitchFeature.LIST" with mixed-case suffixes.
  ''' </summary>
  Public Const GetDataForExport = "SwitchFeature.LIST.GetDataForExport"

  Public Const ListDetailed = "SwitchFeature.LIST.ListDetailed"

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
      ' Returns Insert, while InsertBeginKey returns the separate InsertBegin key ending in
      ' ".BEGIN".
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
      ' Computed on each read from the runtime type name.
      Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
    End Get
  End Property
  Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
    Dim returnValue As New System.Collections.Hashtable

    ' The basic entries go in before the If, so they are present in both modes.
    AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)
    If includeSubActions Then
      ' The Execute values are listed Client first here, while the script history groups list
      ' Server first.
      AddBasic.AddActionToHashTable(returnValue, GetDataForExport, Execute.Client, Execute.Server, Execute.BusinessObject)
      AddBasic.AddActionToHashTable(returnValue, ListDetailed, Execute.Client, Execute.Server, Execute.BusinessObject)
    End If
    Return returnValue
  End Function

End Class
End Namespace
