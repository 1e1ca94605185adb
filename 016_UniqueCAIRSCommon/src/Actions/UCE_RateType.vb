' Declares the six basic action keys for rate types and returns them through the IActionBasic
' properties. GetAllActions passes this instance to AddBasic to fill a table built on each call,
' with no extra keys added here. The group name is formatted from the runtime type name.
Option Strict On
Option Explicit On
Imports System.Collections

Namespace Actions
''' -----------------------------------------------------------------------------
''' Namespace:  Unique.CAIRS.Common.Actions
''' Class:      UCE_RateType
''' -----------------------------------------------------------------------------
''' <summary>
''' Actions available for entities of type UCE_RateType.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class UCE_RateType
	Implements Unique.CoreBase.ActionBase.IActionClass
	Implements Unique.CoreBase.ActionBase.IActionBasic

	''' <summary>
	''' Not used to build the literal keys below, which merely start with the same text; List reads
	''' "UCE_RateType.LIST".
	''' </summary>
	Public Const ClassName As String = "UCE_RateType"

#Region "Action keys"
	Public Const Insert As String = "UCE_RateType.INSERT"
	''' <summary>
	''' The Insert key followed by ".BEGIN".
	''' </summary>
	Public Const InsertBegin As String = "UCE_RateType.INSERT.BEGIN"
	Public Const Update As String = "UCE_RateType.UPDATE"
	Public Const Delete As String = "UCE_RateType.DELETE"

	Public Const List As String = "UCE_RateType.LIST"
	Public Const [Select] As String = "UCE_RateType.SELECT"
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
			' Uses Me.GetType.Name, which matches ClassName for this class.
			Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
		End Get
	End Property

#End Region

#Region " Implementation of IActionClass interface. "

	Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions


		' Fresh on every call, so callers may change the result freely; the flag is only forwarded
		' to AddBasic.
		Dim coll As Hashtable = New Hashtable
		AddBasic.AddBasicActionsToHashTable(coll, Me, includeSubActions)
		If includeSubActions Then
		End If
		Return coll

	End Function


#End Region
End Class
End Namespace
