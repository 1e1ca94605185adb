' Declares the six basic action keys for exchange rates and returns them through the IActionBasic
' properties. GetAllActions hands this instance to AddBasic, which fills a table built per call,
' and adds nothing itself. The group name comes from the runtime type name.
Option Strict On
Option Explicit On
Imports System.Collections

Namespace Actions
''' -----------------------------------------------------------------------------
''' Namespace:  Unique.CAIRS.Common.Actions
''' Class:      UCE_ExchangeRate
''' -----------------------------------------------------------------------------
''' <summary>
''' Actions available for entities of type UCE_ExchangeRate.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class UCE_ExchangeRate
	Implements Unique.CoreBase.ActionBase.IActionClass
	Implements Unique.CoreBase.ActionBase.IActionBasic

	''' <summary>
	''' The literal keys below start with this text but are not built from it; for example Update
	''' reads "UCE_ExchangeRate.UPDATE".
	''' </summary>
	Public Const ClassName As String = "UCE_ExchangeRate"

#Region "Action keys"
	Public Const Insert As String = "UCE_ExchangeRate.INSERT"
	''' <summary>
	''' The Insert key followed by ".BEGIN".
	''' </summary>
	Public Const InsertBegin As String = "UCE_ExchangeRate.INSERT.BEGIN"
	Public Const Update As String = "UCE_ExchangeRate.UPDATE"
	Public Const Delete As String = "UCE_ExchangeRate.DELETE"

	Public Const List As String = "UCE_ExchangeRate.LIST"
	Public Const [Select] As String = "UCE_ExchangeRate.SELECT"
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
			' Formats Me.GetType.Name, equal to ClassName for this class.
			Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
		End Get
	End Property

#End Region

#Region " Implementation of IActionClass interface. "

	Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions


		' Created anew on each call; the flag is forwarded to AddBasic, and no extra keys are
		' added for either value.
		Dim coll As Hashtable = New Hashtable
		AddBasic.AddBasicActionsToHashTable(coll, Me, includeSubActions)
		If includeSubActions Then
		End If
		Return coll

	End Function


#End Region
End Class
End Namespace
