' Publishes the action keys for number plan site associations through the two action interfaces:
' constants built from the class name feed both the key properties and the action table. The key
' properties return those constants or Nothing. GetAllActions fills a Hashtable through
' AddBasic.AddActionToHashTable, registering each key for the Client, Server and Service execution
' contexts.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.CAIRS.Common.Schema


Namespace Actions
''' <summary>
''' Insert-only action class for number plan site associations. Every other basic key returns
''' Nothing.
''' </summary>
Public Class NumberPlanSiteAssoc
	Implements IActionClass
	Implements IActionBasic

#Region "Class Constants"
	''' <summary>
	''' Prefix for both action keys, so changing it changes the key strings that callers look up.
	''' </summary>
	Public Const ClassName As String = "NumberPlanSiteAssoc"

#End Region

#Region " Actions "
#Region " Action Keys "
	''' <summary>
	''' These resolve to "NumberPlanSiteAssoc.INSERT" and "NumberPlanSiteAssoc.INSERT.BEGIN".
	''' </summary>
	Public Const Insert As String = ClassName & ".INSERT"
	Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
#End Region


#Region "Class Action Implementation"
  Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
	  Get
		  Return Nothing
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
		  Return Nothing
	  End Get
  End Property
  Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
	  Get
		  Return Nothing
	  End Get
  End Property
  Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
	  Get
		  Return Nothing
	  End Get
  End Property

  Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
	  Get
		  ' Uses the runtime type name rather than ClassName, so a derived class would get a group
		  ' name formatted from its own name.
		  Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
	  End Get
  End Property

  ''' <summary>
  ''' A new Hashtable is built on each call, so callers can change the result without affecting
  ''' later calls.
  ''' </summary>
  Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
	  Dim lstReturn As New Hashtable

	  ' Insert is always listed, and InsertBegin is added with sub-actions.
	  If includeSubActions Then
		  'Must have current only actions
		  AddBasic.AddActionToHashTable(lstReturn, Insert, New Execute() {Execute.Client, Execute.Server, Execute.Service})
		  ' InsertBegin gets the same three execution contexts as Insert, so both keys can run on
		  ' client, server or service.
		  AddBasic.AddActionToHashTable(lstReturn, InsertBegin, New Execute() {Execute.Client, Execute.Server, Execute.Service})
    Else
      'Must have current only actions
      AddBasic.AddActionToHashTable(lstReturn, Insert, New Execute() {Execute.Client, Execute.Server, Execute.Service})
    End If

    Return lstReturn
  End Function


#End Region


#End Region
End Class
End Namespace
