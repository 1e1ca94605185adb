' Declares the action keys for filters associated with vendor invoice import files and builds the
' action table from them. GetAllActions passes this instance to AddBasicActionsToHashTable, where
' InsertBeginKey and SelectKey return String.Empty because no such constants are declared. When
' includeSubActions is True, it then adds the one sub-action, InsertFromServer. DisplayList is
' created lazily and kept per instance.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase.AddBasic
Imports System.Collections

Namespace Actions

Public Class VendorInvoiceImportFileAssociatedFilters
    Implements ActionBase.IActionClass
    Implements ActionBase.IActionBasic

    Public Const ClassName As String = "VendorInvoiceImportFileAssociatedFilters"

    Public Const Insert As String = "VendorInvoiceImportFileAssociatedFilters.INSERT"
    Public Const Update As String = "VendorInvoiceImportFileAssociatedFilters.UPDATE"
    Public Const Delete As String = "VendorInvoiceImportFileAssociatedFilters.DELETE"
    Public Const List As String = "VendorInvoiceImportFileAssociatedFilters.LIST"
    Public Const InsertFromServer As String = "VendorInvoiceImportFileAssociatedFilters.INSERT.FromServer"
    ''' <summary>
    ''' This is a ReadOnly instance field rather than a Const or an IActionBasic property, so it is
    ''' read through an object. It is initialized to the same string as InsertFromServer.
    ''' </summary>
    Public ReadOnly InsertFromServerKey As String = InsertFromServer


#Region "IActionClass Routine"

	Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
		Get
			Return Delete
		End Get
	End Property

	''' <summary>
	''' Returns String.Empty because no InsertBegin constant is declared, and SelectKey below does
	''' the same for select.
	''' </summary>
	Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
		Get
			Return String.Empty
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
			Return String.Empty
		End Get
	End Property

	Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
		Get
			Return Update
		End Get
	End Property

	Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
		Get
			Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
		End Get
	End Property


	Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
		Dim hstActions As New System.Collections.Hashtable()

		AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

		' When includeSubActions is False, the table holds only the basic entries, without
		' InsertFromServer.
		If includeSubActions = False Then Return hstActions

		' This is the only sub-action, and it gets Create, Read and Update.
		AddActionToHashTable(hstActions, InsertFromServer, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        Return hstActions
	End Function

	Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorInvoiceImportFileAssociatedFilters.DisplayList
	Public ReadOnly Property DisplayList As Unique.CAIRS.Common.Display.Keys.VendorInvoiceImportFileAssociatedFilters.DisplayList
		Get
			' Creates the list on the first read and reuses it for later reads on this instance.
			If m_displayList Is Nothing Then m_displayList = New Unique.CAIRS.Common.Display.Keys.VendorInvoiceImportFileAssociatedFilters.DisplayList
			Return m_displayList
		End Get
	End Property

#End Region

End Class

End Namespace
