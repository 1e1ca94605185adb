' Declares the six basic action keys for dial code groups and returns them through the
' IActionBasic properties. GetAllActions gives AddBasic this instance and a new table to fill, and
' adds nothing further of its own. The group name comes from the runtime type name.
Option Strict On
Option Explicit On
Imports System.Collections

Namespace Actions
''' -----------------------------------------------------------------------------
''' Namespace:  Unique.CAIRS.Common.Actions
''' Class:      UCE_DialCodesGroup
''' -----------------------------------------------------------------------------
''' <summary>
''' Actions available for entities of type UCE_DialCodesGroup.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class UCE_DialCodesGroup
	Implements Unique.CoreBase.ActionBase.IActionClass
	Implements Unique.CoreBase.ActionBase.IActionBasic

	''' <summary>
	''' The literal keys below are not derived from this constant, so renaming it does not rename
	''' them; Insert currently reads "UCE_DialCodesGroup.INSERT".
	''' </summary>
	Public Const ClassName As String = "UCE_DialCodesGroup"

#Region "Action keys"
	Public Const Insert As String = "UCE_DialCodesGroup.INSERT"
	''' <summary>
	''' The Insert key with ".BEGIN" appended.
	''' </summary>
	Public Const InsertBegin As String = "UCE_DialCodesGroup.INSERT.BEGIN"
	Public Const Update As String = "UCE_DialCodesGroup.UPDATE"
	Public Const Delete As String = "UCE_DialCodesGroup.DELETE"

	Public Const List As String = "UCE_DialCodesGroup.LIST"
	Public Const [Select] As String = "UCE_DialCodesGroup.SELECT"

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
			' Uses Me.GetType.Name, which is "UCE_DialCodesGroup" for this class but would be a
			' derived type's name for its instances.
			Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
		End Get
	End Property

#End Region

#Region " Implementation of IActionClass interface. "

	Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions


		' Built fresh per call; includeSubActions is forwarded to AddBasic, and this method adds
		' no keys for either value.
		Dim coll As Hashtable = New Hashtable
		AddBasic.AddBasicActionsToHashTable(coll, Me, includeSubActions)
		If includeSubActions Then
		End If
		Return coll

	End Function


#End Region
End Class
End Namespace
