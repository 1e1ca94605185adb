' Lists the action keys for UCE_DigitsToAdd: the six basic ones plus a SwitchName list sub-action.
' The key properties return literal constants. GetAllActions fills a new table through AddBasic
' and, when sub-actions are requested, adds SwitchName with three Execute values.
Option Explicit On
Option Strict On

Imports System.Collections

Namespace Actions
	''' -----------------------------------------------------------------------------
	''' Namespace:  Unique.CAIRS.Common.Actions
	''' Class:      UCE_DigitsToAdd
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Actions available for entities of type UCE_DigitsToAdd.
	''' </summary>
	''' -----------------------------------------------------------------------------
	Public Class UCE_DigitsToAdd
		Implements Unique.CoreBase.ActionBase.IActionClass
		Implements Unique.CoreBase.ActionBase.IActionBasic

		''' <summary>
		''' The literal keys below repeat this text rather than use it, so they must change
		''' separately if it changes.
		''' </summary>
		Public Const ClassName As String = "UCE_DigitsToAdd"

#Region "Action keys"
		Public Const Insert As String = "UCE_DigitsToAdd.INSERT"
		Public Const InsertBegin As String = "UCE_DigitsToAdd.INSERT.BEGIN"
		Public Const Update As String = "UCE_DigitsToAdd.UPDATE"
		Public Const Delete As String = "UCE_DigitsToAdd.DELETE"

		Public Const List As String = "UCE_DigitsToAdd.LIST"
		Public Const [Select] As String = "UCE_DigitsToAdd.SELECT"

		''' <summary>
		''' Extends the List key: "UCE_DigitsToAdd.LIST" followed by ".SwitchName".
		''' </summary>
		Public Const SwitchName As String = "UCE_DigitsToAdd.LIST.SwitchName"

#End Region

#Region "IActionBasic Bahviors Implementation"

		''' <summary>
		''' The six key properties return their same-named constants.
		''' </summary>
		Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property

		Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property

		Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
			End Get
		End Property

		Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
			Get
				' Formats the runtime type name, equal to ClassName for this class.
				Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
			End Get
		End Property

#End Region

#Region " Implementation of IActionClass interface. "

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions


			' A new table each call, so SwitchName appears only in results from calls where the
			' flag was True.
			Dim coll As Hashtable = New Hashtable
			AddBasic.AddBasicActionsToHashTable(coll, Me, includeSubActions)
			If includeSubActions Then
				' Added after the basic keys, with Web, WinForms and Service given as its Execute
				' values.
				AddBasic.AddActionToHashTable(coll, SwitchName, New Execute() {Execute.Web, Execute.WinForms, Execute.Service})

			End If
			Return coll

		End Function


#End Region
	End Class
End Namespace
