' Declares the action keys for vendor invoice import files and builds the table of those actions
' in GetAllActions. The basic keys reach AddBasicActionsToHashTable through this instance's
' IActionBasic properties, of which InsertBeginKey and SelectKey return String.Empty. When
' includeSubActions is True, GetAllActions itself then adds ten import-file sub-actions: nine with
' Create, Read and Update, and CancelFileUpload through AddActionStandard. DisplayList supplies
' one lazily created display-key list per instance.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase.AddBasic
Imports System.Collections

Namespace Actions

Public Class VendorInvoiceImportFile
    Implements ActionBase.IActionClass
    Implements ActionBase.IActionBasic

    Public Const ClassName As String = "VendorInvoiceImportFile"

    Public Const Insert As String = "VendorInvoiceImportFile.INSERT"
    Public Const Update As String = "VendorInvoiceImportFile.UPDATE"
    Public Const Delete As String = "VendorInvoiceImportFile.DELETE"
    Public Const List As String = "VendorInvoiceImportFile.LIST"
    Public Const [Select] As String = "VendorInvoiceImportFile.SELECT"
    ''' <summary>
    ''' Sub-action keys sit under an existing verb followed by a suffix; for example, Rollback sits
    ''' under DELETE, CheckFileToUpload under LIST and CancelFileUpload under INSERT.
    ''' </summary>
    Public Const InsertFromServer As String = "VendorInvoiceImportFile.INSERT.FromServer"
	Public Const Rollback As String = "VendorInvoiceImportFile.DELETE.Rollback"
    Public Const ManageImportCESProcess As String = "VendorInvoiceImportFile.UPDATE.ManageImportCESProcess"
    Public Const ManageCallUpdateCESProcess As String = "VendorInvoiceImportFile.UPDATE.ManageCallUpdateCESProcess"
	Public Const RetryFailedImport As String = "VendorInvoiceImportFile.UPDATE.RetryFailedImport"
    Public Const TransferFile As String = "VendorInvoiceImportFile.INSERT.TransferFile"
	Public Const CheckFileToUpload As String = "VendorInvoiceImportFile.LIST.CheckFileToUpload"
	Public Const UpdateAllStatusOnInvoice As String = "VendorInvoiceImportFile.UPDATE.UpdateAllStatusOnInvoice"
	Public Const TransferExistingFile As String = "VendorInvoiceImportFile.INSERT.TransferExistingFile"
    Public Const CancelFileUpload As String = "VendorInvoiceImportFile.INSERT.CancelFileUpload"


#Region "IActionClass Routine"

	Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
		Get
			Return Delete
		End Get
	End Property

	Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
		Get
			' No InsertBegin constant is declared, so this key returns String.Empty.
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
			' Returns String.Empty rather than the [Select] constant declared above.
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

		' Returning here leaves out all ten sub-actions below. They are added inline rather than
		' through a separate GetSubActions method as in the other classes.
		If includeSubActions = False Then Return hstActions

		' The call order differs from the declaration order (RetryFailedImport comes before
		' ManageCallUpdateCESProcess). This has no effect on the result, because a Hashtable does
		' not keep insertion order.
		AddActionToHashTable(hstActions, InsertFromServer, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, Rollback, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ManageImportCESProcess, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, RetryFailedImport, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, ManageCallUpdateCESProcess, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, TransferFile, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, CheckFileToUpload, New Execute() {Execute.Create, Execute.Read, Execute.Update})
		AddActionToHashTable(hstActions, UpdateAllStatusOnInvoice, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        AddActionToHashTable(hstActions, TransferExistingFile, New Execute() {Execute.Create, Execute.Read, Execute.Update})
        ' CancelFileUpload is the only key here registered through AddActionStandard instead of an
        ' explicit Execute array, so its rights come from that helper.
        AddActionStandard(hstActions, CancelFileUpload)
        Return hstActions
	End Function

	''' <summary>
	''' Stays Nothing until DisplayList is first read.
	''' </summary>
	Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorInvoiceImportFile.DisplayList
	Public ReadOnly Property DisplayList As Unique.CAIRS.Common.Display.Keys.VendorInvoiceImportFile.DisplayList
		Get
			' Built on the first read and then reused, so repeated reads on one instance share one
			' object.
			If m_displayList Is Nothing Then m_displayList = New Unique.CAIRS.Common.Display.Keys.VendorInvoiceImportFile.DisplayList
			Return m_displayList
		End Get
	End Property

#End Region

End Class

End Namespace
