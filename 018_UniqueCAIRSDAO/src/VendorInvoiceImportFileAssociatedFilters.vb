' Stores filter rows that tie a vendor invoice import file to sites, switches and call types. The
' constructor's Settings call sets the shared action class, and ManageCustomActionKey later
' matches the request key against that class's InsertFromServer key. For that key, the parent GUID
' and three GUID lists are read from the model state. Each GUID becomes one DTO tagged with its
' filter type, and all are inserted through one StandardInsert. Other keys go to DAOBase.
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.DAOCore

Public Class VendorInvoiceImportFileAssociatedFilters
	Inherits DAOBase

	''' <summary>
	''' Shared across instances and replaced each time an instance is built. It must be set before
	''' any action key is matched.
	''' </summary>
	Private Shared m_actionClass As Common.Actions.VendorInvoiceImportFileAssociatedFilters

	Public Sub New()
		MyBase.New(Settings)
	End Sub


	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Common.Actions.VendorInvoiceImportFileAssociatedFilters
		Dim m_Settings = New DAOBaseHelper(m_actionClass, "Vendor Invoice Import File Associated Filters")
		m_Settings.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
		m_Settings.SourceSchema = New Common.Schema.VendorInvoiceImportFile
		m_Settings.Displays.ListClass = m_actionClass.DisplayList
		Return m_Settings
	End Function

	Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
		Dim actionKey = p_modelState.ActionKey

		Select Case actionKey

			Case m_actionClass.InsertFromServerKey : DoInsertFromServer(p_modelState)

			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

	Private Sub DoInsertFromServer(p_modelState As ModelState)
		Dim parentGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
		' Each list is cast straight from the hash table. A missing entry gives Nothing, which
		' makes its For Each throw, and a value of another type throws InvalidCastException.
		Dim siteCollection As List(Of Guid) = CType(p_modelState.HashTable("Site Collection"), List(Of Guid))
		Dim switchCollection As List(Of Guid) = CType(p_modelState.HashTable("Switch Collection"), List(Of Guid))
		Dim callTypeCollection As List(Of Guid) = CType(p_modelState.HashTable("Call Type Collection"), List(Of Guid))
		' Rows go in site, switch, then call-type order. The Using disposes the insert expression
		' once all three lists are done.
		Using insertExpression = New DAODataCommand.StandardInsert(Of Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.DTOBasic)
			For Each assoGUID In siteCollection
				insertExpression.Insert(DoInsertFromServer_CollectionGUID(parentGUID, Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.Site, assoGUID))
			Next

			For Each assoGUID In switchCollection
				insertExpression.Insert(DoInsertFromServer_CollectionGUID(parentGUID, Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.Switch, assoGUID))
			Next

			For Each assoGUID In callTypeCollection
				insertExpression.Insert(DoInsertFromServer_CollectionGUID(parentGUID, Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType.CallType, assoGUID))
			Next
		End Using
	End Sub

	Private Function DoInsertFromServer_CollectionGUID(viiFileGUID As Guid,
																										 filterType As Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.FilterType,
																										 associatedGUID As Guid) As Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.DTOBasic
		Dim newRecord As New Unique.DTO.Table.VendorInvoiceImportFileAssociatedFilters.DTOBasic

		newRecord.VendorInvoiceImportFileGUID = viiFileGUID
		newRecord.FilterType = filterType
		newRecord.AssociatedGUID = associatedGUID

		Return newRecord
	End Function
End Class
