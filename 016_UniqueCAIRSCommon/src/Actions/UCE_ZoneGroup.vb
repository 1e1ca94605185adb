' Declares the six basic action keys for zone groups and returns them through the IActionBasic
' properties. GetAllActions gives AddBasic this instance and a table created per call, and adds no
' keys of its own. The group name comes from the runtime type name.
Option Strict On
Option Explicit On
Imports System.Collections

Namespace Actions
''' -----------------------------------------------------------------------------
''' Namespace:  Unique.CAIRS.Common.Actions
''' Class:      UCE_ZoneGroup
''' -----------------------------------------------------------------------------
''' <summary>
''' Actions available for entities of type UCE_ZoneGroup.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class UCE_ZoneGroup
	Implements Unique.CoreBase.ActionBase.IActionClass
	Implements Unique.CoreBase.ActionBase.IActionBasic

	''' <summary>
	''' The literal keys below begin with this text but do not use it, so each must be edited by
	''' hand if it changes; Select reads "UCE_ZoneGroup.SELECT".
	''' </summary>
	Public Const ClassName As String = "UCE_ZoneGroup"

#Region "Action keys"
	Public Const Insert As String = "UCE_ZoneGroup.INSERT"
	''' <summary>
	''' The Insert key followed by ".BEGIN".
	''' </summary>
	Public Const InsertBegin As String = "UCE_ZoneGroup.INSERT.BEGIN"
	Public Const Update As String = "UCE_ZoneGroup.UPDATE"
	Public Const Delete As String = "UCE_ZoneGroup.DELETE"

	Public Const List As String = "UCE_ZoneGroup.LIST"
	Public Const [Select] As String = "UCE_ZoneGroup.SELECT"
#End Region

#Region "IActionBasic Bahviors Implementation"

	''' <summary>
	''' The six key properties each return their same-named constant.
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
			' Formats Me.GetType.Name, the same text as ClassName here.
			Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
		End Get
	End Property

#End Region

#Region " Implementation of IActionClass interface. "

	Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions


		' Built anew per call; the flag only passes through to AddBasic.
		Dim coll As Hashtable = New Hashtable
		AddBasic.AddBasicActionsToHashTable(coll, Me, includeSubActions)
		If includeSubActions Then
		End If
		Return coll

	End Function


#End Region
End Class
End Namespace
