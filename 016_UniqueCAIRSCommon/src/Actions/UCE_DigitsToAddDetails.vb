' Declares the six basic action keys for UCE_DigitsToAddDetails and serves them through
' IActionBasic and IActionClass. Each key property returns one literal constant. GetAllActions
' passes this instance to AddBasic to fill a table created per call and adds no sub-actions of its
' own.
Option Explicit On
Option Strict On

Imports System.Collections

Namespace Actions
''' -----------------------------------------------------------------------------
''' Namespace:  Unique.CAIRS.Common.Actions
''' Class:      UCE_DigitsToAddDetails
''' -----------------------------------------------------------------------------
''' <summary>
''' Actions available for entities of type UCE_DigitsToAddDetails.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class UCE_DigitsToAddDetails
	Implements Unique.CoreBase.ActionBase.IActionClass
	Implements Unique.CoreBase.ActionBase.IActionBasic

	''' <summary>
	''' The keys below are literals that begin with this same text but do not depend on it; for
	''' example Select reads "UCE_DigitsToAddDetails.SELECT".
	''' </summary>
	Public Const ClassName As String = "UCE_DigitsToAddDetails"

#Region "Action keys"
	Public Const Insert As String = "UCE_DigitsToAddDetails.INSERT"
	''' <summary>
	''' The Insert key with ".BEGIN" appended.
	''' </summary>
	Public Const InsertBegin As String = "UCE_DigitsToAddDetails.INSERT.BEGIN"
	Public Const Update As String = "UCE_DigitsToAddDetails.UPDATE"
	Public Const Delete As String = "UCE_DigitsToAddDetails.DELETE"

	Public Const List As String = "UCE_DigitsToAddDetails.LIST"
    Public Const [Select] As String = "UCE_DigitsToAddDetails.SELECT"
#End Region

#Region "IActionBasic Bahviors Implementation"

	''' <summary>
	''' Each key property returns its matching constant, so the six keys reach AddBasic through
	''' these properties.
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
			' Uses the runtime type name, which equals ClassName here.
			Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
		End Get
	End Property

#End Region

#Region " Implementation of IActionClass interface. "

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions


        ' The result is a new table on every call; includeSubActions only passes through to
        ' AddBasic.
        Dim coll As Hashtable = New Hashtable
        AddBasic.AddBasicActionsToHashTable(coll, Me, includeSubActions)
        If includeSubActions Then

        End If
        Return coll

    End Function


#End Region
End Class
End Namespace
