' Defines the six basic action keys for currency exchange rate types and returns them through
' IActionBasic so that GetAllActions can build an action table. GetAllActions passes this instance
' and the includeSubActions flag to AddBasicActionsToHashTable. It then calls GetSubActions, which
' adds nothing, so the class has no sub-action keys of its own.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase.AddBasic
Imports System.Collections

Namespace Actions

Public Class CurrencyExchangeRateType
	Implements ActionBase.IActionClass
	Implements ActionBase.IActionBasic

	Public Const ClassName As String = "CurrencyExchangeRateType"

	''' <summary>
	''' Each key is ClassName, a dot and a verb, and InsertBegin adds a further .BEGIN suffix to the
	''' insert key.
	''' </summary>
	Public Const Insert As String = "CurrencyExchangeRateType.INSERT"
    Public Const InsertBegin As String = "CurrencyExchangeRateType.INSERT.BEGIN"
	Public Const Update As String = "CurrencyExchangeRateType.UPDATE"
	Public Const Delete As String = "CurrencyExchangeRateType.DELETE"
	Public Const List As String = "CurrencyExchangeRateType.LIST"
	Public Const [Select] As String = "CurrencyExchangeRateType.SELECT"

#Region "IActionClass Routine"

	Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
		Get
			Return Delete
		End Get
	End Property

	Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
		Get
			Return InsertBegin
		End Get
	End Property

	Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
		Get
			Return Insert
		End Get
	End Property

	Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
		Get
			Return List
		End Get
	End Property

	Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
		Get
			Return [Select]
		End Get
	End Property

	Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
		Get
			Return Update
		End Get
	End Property

	Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
		Get
			' Built from the runtime type name rather than ClassName, so renaming the class
			' changes this value while ClassName keeps its literal.
			Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
		End Get
	End Property


	Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
		Dim hstActions As New System.Collections.Hashtable

		' The flag is forwarded here, so any effect it has on the returned entries comes from
		' AddBasicActionsToHashTable and not from this method.
		AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

		If includeSubActions = False Then Return hstActions

		Me.GetSubActions(hstActions)


		Return hstActions
	End Function

	''' <summary>
	''' Adds no entries. A sub-action registered here would appear only when includeSubActions is
	''' True.
	''' </summary>
	Private Sub GetSubActions(ByVal hstActions As Hashtable)

	End Sub

#End Region

End Class

End Namespace
