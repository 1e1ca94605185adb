' Declares the action keys for looking up directory numbers, a group that supports listing and
' inserting but has no select, update or delete action. The three unsupported IActionBasic
' properties return Nothing. GetAllActions hands the instance to
' AddBasic.AddBasicActionsToHashTable and then adds six list variants when sub-actions are
' requested.
Namespace Actions

Public Class DirectoryNumberLookup
   Implements CoreBase.ActionBase.IActionClass
   Implements CoreBase.ActionBase.IActionBasic

#Region "Declarations"

   Public Const ClassName = "DirectoryNumberLookup"
   Public Const List As String = "DirectoryNumberLookup.LIST"
   Public Const InsertBegin As String = "DirectoryNumberLookup.INSERT.BEGIN"
   Public Const Insert As String = "DirectoryNumberLookup.INSERT"
   ''' <summary>
   ''' The list variants all extend the List key with a qualifier, so they share the LIST prefix
   ''' with the basic list action. For example, List plus .All gives DirectoryNumberLookup.LIST.All.
   ''' </summary>
   Public Const All As String = "DirectoryNumberLookup.LIST.All"
   Public Const AllForNumberPlan As String = "DirectoryNumberLookup.LIST.AllForNumberPlan"
   Public Const Assigned As String = "DirectoryNumberLookup.LIST.Assigned"
   Public Const Unassigned As String = "DirectoryNumberLookup.LIST.Unassigned"
   Public Const NextAvailable As String = "DirectoryNumberLookup.LIST.NextAvailable"
   Public Const ListSearchTemplate As String = "DirectoryNumberLookup.LIST.SearchTemplate"
#End Region


#Region "Implemented Functions"

#Region "IActionBasic"

   ''' <summary>
   ''' Returns Nothing rather than a key, whereas EquipmentAndServiceBySafetyStock returns
   ''' String.Empty for its missing keys, so code that reads these properties across groups meets
   ''' both forms.
   ''' </summary>
   Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   ''' <summary>
   ''' Nothing here too, as the group has no single-record select.
   ''' </summary>
   Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
   End Property

#End Region

#End Region


   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim allActions As New System.Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
      ' The six list variants are added only in sub-action mode, each with the same three Execute
      ' values. Without sub-actions the table holds only the basic helper's entries.
      If includeSubActions Then
         AddBasic.AddActionToHashTable(allActions, All, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, AllForNumberPlan, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, Assigned, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, Unassigned, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, NextAvailable, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, ListSearchTemplate, Execute.Client, Execute.Server, Execute.WebService)
      End If

      Return allActions
   End Function

End Class
End Namespace
