' Declares the six basic action keys for rate groups and serves them through IActionBasic and
' IActionClass. Each key property returns one literal constant. GetAllActions gives AddBasic this
' instance and a fresh table, and adds no further keys.
Option Strict On
Option Explicit On
Imports System.Collections

Namespace Actions
''' -----------------------------------------------------------------------------
''' Namespace:  Unique.CAIRS.Common.Actions
''' Class:      UCE_RateGroup
''' -----------------------------------------------------------------------------
''' <summary>
''' Actions available for entities of type UCE_RateGroup.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class UCE_RateGroup
	Implements Unique.CoreBase.ActionBase.IActionClass
	Implements Unique.CoreBase.ActionBase.IActionBasic

	''' <summary>
	''' Repeated in each literal key below rather than joined to a suffix, so changing it leaves the
	''' keys as they are; Delete reads "UCE_RateGroup.DELETE".
	''' </summary>
	Public Const ClassName As String = "UCE_RateGroup"

#Region "Action keys"
	Public Const Insert As String = "UCE_RateGroup.INSERT"
	''' <summary>
	''' The Insert key with ".BEGIN" appended.
	''' </summary>
	Public Const InsertBegin As String = "UCE_RateGroup.INSERT.BEGIN"
	Public Const Update As String = "UCE_RateGroup.UPDATE"
	Public Const Delete As String = "UCE_RateGroup.DELETE"

	Public Const List As String = "UCE_RateGroup.LIST"
	Public Const [Select] As String = "UCE_RateGroup.SELECT"
#End Region

#Region "IActionBasic Bahviors Implementation"

	''' <summary>
	''' Each key property returns its matching constant one to one.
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
			' Formats the runtime type name, the same text as ClassName here.
			Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
		End Get
	End Property

#End Region

#Region " Implementation of IActionClass interface. "

	Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions


		' A new table per call; includeSubActions only passes on to AddBasic.
		Dim coll As Hashtable = New Hashtable
		AddBasic.AddBasicActionsToHashTable(coll, Me, includeSubActions)
		If includeSubActions Then
		End If
		Return coll

	End Function


#End Region
End Class
End Namespace
