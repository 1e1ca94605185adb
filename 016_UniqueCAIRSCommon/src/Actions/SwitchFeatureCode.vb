' Declares the action keys for switch feature codes, with the six basic operations and three list
' variants. GetAllActions adds the basic entries through AddBasicActionsToHashTable for this
' instance. Only when includeSubActions is true does it then register GetDataForExport,
' ListBySoftwareLoad and GetDbListForCodeField with Client, Server and BusinessObject.
Imports Unique.CoreBase.ActionBase
Namespace Actions
Public Class SwitchFeatureCode
  Implements IActionClass
  Implements IActionBasic

  Public Const ClassName = "SwitchFeatureCode"

  Public Const Insert = "SwitchFeatureCode.INSERT"
  Public Const InsertBegin = "SwitchFeatureCode.INSERT.BEGIN"
  Public Const Update = "SwitchFeatureCode.UPDATE"
  Public Const Delete = "SwitchFeatureCode.DELETE"

  Public Const List = "SwitchFeatureCode.LIST"
  Public Const [Select] = "SwitchFeatureCode.SELECT"
  ''' <summary>
  ''' Each of the three sub-action keys extends the List key "SwitchFeatureCode.LIST" with a
  ''' mixed-case suffix, for example "SwitchFeatureCode.LIST.ListBySoftwareLoad".
  ''' </summary>
  Public Const GetDataForExport = "SwitchFeatureCode.LIST.GetDataForExport"

  Public Const ListBySoftwareLoad = "SwitchFeatureCode.LIST.ListBySoftwareLoad"

  ''' <summary>
  ''' Also a list sub-action, and its suffix repeats the constant's name exactly.
  ''' </summary>
  Public Const GetDbListForCodeField = "SwitchFeatureCode.LIST.GetDbListForCodeField"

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
      Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
    End Get
  End Property
  ''' <summary>
  ''' The parameter has no ByVal keyword, but Visual Basic passes it by value by default, the same
  ''' as in the other groups.
  ''' </summary>
  Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
    Dim returnValue As New System.Collections.Hashtable

    AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)
    ' False leaves only the basic entries, and true adds the three list variants on top of them.
    If includeSubActions Then
      AddBasic.AddActionToHashTable(returnValue, GetDataForExport, Execute.Client, Execute.Server, Execute.BusinessObject)
      AddBasic.AddActionToHashTable(returnValue, ListBySoftwareLoad, Execute.Client, Execute.Server, Execute.BusinessObject)
      AddBasic.AddActionToHashTable(returnValue, GetDbListForCodeField, Execute.Client, Execute.Server, Execute.BusinessObject)
    End If
    ' A new Hashtable is built per call, so no state is shared between calls.
    Return returnValue
  End Function
End Class
End Namespace
