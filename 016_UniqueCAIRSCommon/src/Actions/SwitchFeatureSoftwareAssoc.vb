' Declares the action keys for associations between switch features and software, with the six
' basic operations and two list variants. GetAllActions adds the basic entries through
' AddBasicActionsToHashTable. When includeSubActions is true, it also adds GetDataForExport and
' ListByFeatureCode. The class also exposes ListByFeatureCode through an instance property, its
' only property beyond the two interfaces.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class SwitchFeatureSoftwareAssoc
  Implements IActionClass
  Implements IActionBasic

  Public Const ClassName = "SwitchFeatureSoftwareAssoc"

  Public Const Insert = "SwitchFeatureSoftwareAssoc.INSERT"
  Public Const InsertBegin = "SwitchFeatureSoftwareAssoc.INSERT.BEGIN"
  Public Const Update = "SwitchFeatureSoftwareAssoc.UPDATE"
  Public Const Delete = "SwitchFeatureSoftwareAssoc.DELETE"
  Public Const List = "SwitchFeatureSoftwareAssoc.LIST"
  Public Const [Select] = "SwitchFeatureSoftwareAssoc.SELECT"
  Public Const GetDataForExport = "SwitchFeatureSoftwareAssoc.LIST.GetDataForExport"

  ''' <summary>
  ''' Its key suffix is ".ByFeatureCode" rather than the constant's name, so the full text is
  ''' "SwitchFeatureSoftwareAssoc.LIST.ByFeatureCode".
  ''' </summary>
  Public Const ListByFeatureCode = "SwitchFeatureSoftwareAssoc.LIST.ByFeatureCode"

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
      ' Returns "SwitchFeatureSoftwareAssoc.LIST", the prefix that both sub-action keys share.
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
      ' Both sub-actions are added only after the basic entries, and only when they are requested.
      AddBasic.AddActionToHashTable(returnValue, GetDataForExport, Execute.Client, Execute.Server, Execute.BusinessObject)
      AddBasic.AddActionToHashTable(returnValue, ListByFeatureCode, Execute.Client, Execute.Server, Execute.BusinessObject)
    End If
    Return returnValue
  End Function

  ''' <summary>
  ''' Not part of IActionBasic or IActionClass. It lets a caller holding an instance read the
  ''' by-feature-code key the same way it reads ListKey.
  ''' </summary>
  Public ReadOnly Property ListByFeatureCodeKey As String
    Get
      Return ListByFeatureCode
    End Get
  End Property
End Class
End Namespace
