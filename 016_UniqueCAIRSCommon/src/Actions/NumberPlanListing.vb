' Declares the action keys for number-plan listings: the six basic keys and nine sub-keys nested
' under List, Update, Insert and Select. GetAllActions fills a new Hashtable through
' AddBasic.AddBasicActionsToHashTable. Only when includeSubActions is true does it register each
' sub-key with the Client, Server and Service Execute values, so callers that need the listing,
' sync and number-lookup keys must pass True.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions


Namespace Actions
Public Class NumberPlanListing
  Implements IActionClass
  Implements IActionBasic

#Region "Class Constants"
  Public Const ClassName As String = "NumberPlanListing"

#End Region

#Region " Actions "
#Region " Action Keys "
  ''' <summary>
  ''' Each key is ClassName plus a dotted verb, such as "NumberPlanListing.LIST".
  ''' </summary>
  Public Const Insert As String = ClassName & ".INSERT"
  Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
  Public Const Update As String = ClassName & ".UPDATE"
  Public Const Delete As String = ClassName & ".DELETE"
  Public Const List As String = ClassName & ".LIST"
  Public Const [Select] As String = ClassName & ".SELECT"

  ' List
  Public Const ListRange As String = List & ".Range"
  ''' <summary>
  ''' The List sub-keys add a suffix, so ListAvailable is "NumberPlanListing.LIST.Available".
  ''' </summary>
  Public Const ListAvailable As String = List & ".Available"
  Public Const ListBySwitch As String = List & ".BySwitch"
  Public Const ListAssigned As String = List & ".Assigned"
  ' Update
  Public Const PerformSync As String = Update & ".PerformSync"
  ' Insert
  Public Const AddCommercialNumber As String = Insert & ".AddCommercialNumber"

  ''' <summary>
  ''' Built with an explicit "." join, which gives the same dotted form as the other sub-keys:
  ''' "NumberPlanListing.SELECT.GetNumberGuidBySiteAndSwitch".
  ''' </summary>
  Public Const GetNumberGuidBySiteAndSwitch As String = [Select] & "." & "GetNumberGuidBySiteAndSwitch"
  ''' <summary>
  ''' The two lookup keys differ only by the IgnoreReserved suffix. The shorter one is a leading
  ''' part of the longer, so they are told apart only when compared in full.
  ''' </summary>
  Public Const GetNumberGuidBySiteAndSwitchIgnoreReserved As String = [Select] & "." & "GetNumberGuidBySiteAndSwitchIgnoreReserved"

  ''' <summary>
  ''' Placed under Update, so its value is "NumberPlanListing.UPDATE." followed by the member name.
  ''' </summary>
  Public Const UpdateCiscoSetsWithNplGuid As String = Update & "." & "UpdateCiscoSetsWithNplGuid"

#End Region


#Region "Class Action Implementation"
  Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
    Get
      Return Delete
    End Get
  End Property
  Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
    Get
      Return InsertBegin
    End Get
  End Property
  Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
    Get
      Return Insert
    End Get
  End Property
  Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
    Get
      Return List
    End Get
  End Property
  Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
    Get
      Return [Select]
    End Get
  End Property
  Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
    Get
      Return Update
    End Get
  End Property

  Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
    Get
      ' Takes the runtime type name, so a derived class would not report ClassName here.
      Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
    End Get
  End Property

  Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
    Dim hstReturn As New Hashtable
    AddBasic.AddBasicActionsToHashTable(hstReturn, Me, includeSubActions)

    ' Order of registration does not matter for Hashtable lookup, but each sub-key string must be
    ' unique within the table.
    If includeSubActions Then 'Actions needing display use the display web addresses for subactions.
      'Do not use the base classes AddXActionToHashTable method for subactions. This will result in action collisions.
      AddBasic.AddActionToHashTable(hstReturn, ListRange, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, ListAvailable, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, ListBySwitch, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, ListAssigned, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, PerformSync, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, AddCommercialNumber, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, GetNumberGuidBySiteAndSwitch, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, GetNumberGuidBySiteAndSwitchIgnoreReserved, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      ' Declaring a new constant above is not enough; it must also be registered in this block, or
      ' the returned table never contains it.
      AddBasic.AddActionToHashTable(hstReturn, UpdateCiscoSetsWithNplGuid, New Execute() {Execute.Client, Execute.Server, Execute.Service})
    End If

    Return hstReturn
  End Function

#End Region


#End Region

End Class
End Namespace
