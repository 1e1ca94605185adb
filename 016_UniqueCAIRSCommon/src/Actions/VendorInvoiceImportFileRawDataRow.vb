' Declares the six basic action keys for raw data rows of vendor invoice import files and builds
' the action table from them. GetAllActions hands this instance and the includeSubActions flag to
' AddBasicActionsToHashTable and adds no sub-actions of its own. DisplayList gives each instance
' one lazily created display-key list.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase.AddBasic
Imports System.Collections

Namespace Actions

Public Class VendorInvoiceImportFileRawDataRow
    Implements ActionBase.IActionClass
    Implements ActionBase.IActionBasic

    Public Const ClassName As String = "VendorInvoiceImportFileRawDataRow"

    Public Const Insert As String = "VendorInvoiceImportFileRawDataRow.INSERT"
    ''' <summary>
    ''' InsertBegin extends the insert key with a .BEGIN suffix, while the other keys are ClassName,
    ''' a dot and a verb.
    ''' </summary>
    Public Const InsertBegin As String = "VendorInvoiceImportFileRawDataRow.INSERT.BEGIN"
    Public Const Update As String = "VendorInvoiceImportFileRawDataRow.UPDATE"
    Public Const Delete As String = "VendorInvoiceImportFileRawDataRow.DELETE"
    Public Const List As String = "VendorInvoiceImportFileRawDataRow.LIST"
    Public Const [Select] As String = "VendorInvoiceImportFileRawDataRow.SELECT"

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
			' Derived from GetType().Name rather than ClassName, so renaming the class changes
			' this value while ClassName keeps its literal.
			Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
		End Get
	End Property


	Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
		Dim hstActions As New System.Collections.Hashtable

		AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

		' This early return and the final return hand back the same table, so the flag changes the
		' result only through AddBasicActionsToHashTable.
		If includeSubActions = False Then Return hstActions

		Return hstActions
	End Function

	Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorInvoiceImportFileRawDataRow.DisplayList
	Public ReadOnly Property DisplayList As Unique.CAIRS.Common.Display.Keys.VendorInvoiceImportFileRawDataRow.DisplayList
		Get
			' Built on the first read and reused afterwards, so later reads on one instance return
			' the same list object.
			If m_displayList Is Nothing Then m_displayList = New Unique.CAIRS.Common.Display.Keys.VendorInvoiceImportFileRawDataRow.DisplayList
			Return m_displayList
		End Get
	End Property

#End Region

End Class

End Namespace
