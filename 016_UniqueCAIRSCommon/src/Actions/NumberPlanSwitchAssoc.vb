' Declares the six basic action keys for number-plan switch associations and returns them through
' IActionBasic. GetAllActions fills a new Hashtable via AddBasic.AddBasicActionsToHashTable. When
' includeSubActions is true, it passes that same table to GetSubActions so sub-keys can be added
' in place.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Interfaces


Namespace Actions
Public Class NumberPlanSwitchAssoc
	Implements IActionClass
	Implements IActionBasic

#Region "Class Constants"
	Public Const ClassName As String = "NumberPlanSwitchAssoc"

#End Region

#Region " Actions "
#Region " Action Keys "
	''' <summary>
	''' Keys are ClassName plus a dotted verb, for example "NumberPlanSwitchAssoc.LIST".
	''' </summary>
	Public Const Insert As String = ClassName & ".INSERT"
	Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
	Public Const Update As String = ClassName & ".UPDATE"
	Public Const Delete As String = ClassName & ".DELETE"
	Public Const List As String = ClassName & ".LIST"
	Public Const [Select] As String = ClassName & ".SELECT"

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
			' Uses the runtime type name, so a derived class reports its own name rather than
			' ClassName.
			Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
		End Get
	End Property

	Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
		Dim hstReturn As New Hashtable
		AddBasic.AddBasicActionsToHashTable(hstReturn, Me, includeSubActions)
		If includeSubActions Then
			' Called after the basic keys are already in the table, so any sub-key that repeated
			' one of them would meet an existing entry.
			GetSubActions(hstReturn)
		End If
		Return hstReturn
	End Function

	''' <summary>
	''' Hashtable is a reference type, so even though it is passed ByVal, entries added here land in
	''' the table that GetAllActions returns.
	''' </summary>
	Private Sub GetSubActions(ByVal hstActions As Hashtable)
	End Sub

#End Region

#End Region
End Class
End Namespace
