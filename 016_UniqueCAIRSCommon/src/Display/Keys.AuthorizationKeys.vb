' Declares the display settings for vendor invoice import, call, charge, equipment and
' exchange-rate data. Each outer class inherits DisplayClassBase and nests one or more
' DisplayItemBase(Of T) subclasses, where T is the schema type being shown. Each nested class
' returns a display key, a parent GUID field name (String.Empty where a list has no parent field),
' the ordering fields and a SkipFillSchema flag, and its Fill override passes a DisplaySchemaData
' to one of the base fill helpers. Every field name comes from SchemaRef.Fn with False as its
' second argument. No members hold state; each property builds a fresh value every time it is
' read.
Namespace Display
	''' <summary>
	''' Holds only nested display classes; it declares no members of its own.
	''' </summary>
	Public Class Keys

		''' <summary>
		''' Display settings for the VendorInvoiceFailedRowImport view.
		''' </summary>
		Public Class VendorInvoiceImportFileRawDataRow
			Inherits Interfaces.DisplayClassBase

			''' <summary>
			''' DisplayKey and Fill are not overridden here, so the DisplayItemBase versions apply
			''' to this list.
			''' </summary>
			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceFailedRowImport)
				''' <summary>
				''' Uses the view's VendorInvoiceGUID column as the parent field, so the rows sit
				''' under an invoice record rather than under their own GUID.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return SchemaRef.Fn(Schema.View.VendorInvoiceFailedRowImport.Fields.VendorInvoiceGUID, False)
					End Get
				End Property
				''' <summary>
				''' Orders by invoice, then file name, then row number. For example, two failed rows
				''' with the same invoice and file, one at row 12 and one at row 3, sort as row 3
				''' then row 12; rows with a different invoice GUID are grouped apart before
				''' File_Name is compared at all.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceFailedRowImport.Fields.VendorInvoiceGUID, False), SchemaRef.Fn(Schema.View.VendorInvoiceFailedRowImport.Fields.File_Name, False),
								SchemaRef.Fn(Schema.View.VendorInvoiceFailedRowImport.Fields.Row_Number, False)}
					End Get
				End Property
				''' <summary>
				''' Returns True, like every SkipFillSchema override in this file except the
				''' exchange-rate classes, which return False.
				''' </summary>
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class

		''' <summary>
		''' Single variant of the call detail list; it is keyed to one record through the view's
		''' GUID field and sorted ascending, whereas VendorInvoiceCallDetail has no parent field and
		''' sorts newest first.
		''' </summary>
		Public Class VendorInvoiceCallDetailSingle
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceCallDetailSingle)
				''' <summary>
				''' List is a key name taken from the base types; the classes of this file return
				''' List, ListSingle, ListSingleInvoice or InsertUpdate to tell their variants
				''' apart.
				''' </summary>
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				''' <summary>
				''' The whole fill is delegated to Fill_SkipGuidDataType, with ForExistingRecords as
				''' the read-only setting; no per-column overrides are added.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub
				''' <summary>
				''' The parent field is the view's own GUID column, not an invoice foreign key.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return SchemaRef.Fn(Schema.View.VendorInvoiceCallDetailSingle.Fields.GUID, False)
					End Get
				End Property
				''' <summary>
				''' A single field with no suffix, so the calls come out in ascending Call_Date
				''' order.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceCallDetailSingle.Fields.Call_Date, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class

		''' <summary>
		''' Unparented call detail list over the VendorInvoiceCallDetail view.
		''' </summary>
		Public Class VendorInvoiceCallDetail
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceCallDetail)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub
				''' <summary>
				''' String.Empty marks that this list has no parent GUID field.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' The " DESC" suffix is appended to the field name, so the entry becomes
						' an order expression such as "<Call_Date name> DESC" rather than a bare
						' field name, and the most recent calls come first.
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceCallDetail.Fields.Call_Date, False) & " DESC"}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class

		''' <summary>
		''' Single variant for equipment and service detail; it follows the same pattern as
		''' VendorInvoiceCallDetailSingle, with Install_Date as the sort field.
		''' </summary>
		Public Class VendorInvoiceEquipmentServiceDetailSingle
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceEquipmentServiceDetailSingle)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						' Keyed through the view's own GUID field, like the other Single variants.
						Return SchemaRef.Fn(Schema.View.VendorInvoiceEquipmentServiceDetailSingle.Fields.GUID, False)
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' Ascending by install date, whereas the unparented
						' VendorInvoiceEquipmentServiceDetail list below sorts descending.
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceEquipmentServiceDetailSingle.Fields.Install_Date, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class

		''' <summary>
		''' Unparented equipment and service detail list.
		''' </summary>
		Public Class VendorInvoiceEquipmentServiceDetail
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceEquipmentServiceDetail)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' Newest installs first, because " DESC" is appended to Install_Date.
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceEquipmentServiceDetail.Fields.Install_Date, False) & " DESC"}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class

		''' <summary>
		''' Invoice file detail list with no parent field, ordered newest invoice first.
		''' </summary>
		Public Class VendorInvoiceFileDetail
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceFileDetail)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' The sort runs on Invoice_Date descending; invoices with the same date
						' keep whatever order the data source returns, because no tie-breaking
						' field is listed.
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceFileDetail.Fields.Invoice_Date, False) & " DESC"}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class
		''' <summary>
		''' Transfer history list over the VendorInvoiceDiscrepancyTransferHistory view.
		''' </summary>
		Public Class VendorInvoiceDiscrepancyTransferHistory
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceDiscrepancyTransferHistory)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					' Calls Fill_SkipGuidField, not the Fill_SkipGuidDataType used by the
					' neighbouring view lists; a change to either helper affects these classes
					' differently.
					Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' Newest invoice date first, with no secondary sort field.
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceDiscrepancyTransferHistory.Fields.Invoice_Date, False) & " DESC"}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class
		''' <summary>
		''' Bound to the VendorInvoiceImportedChargeDetailAll view, and holds two variants: an
		''' unparented List and a ListSingle keyed by GUID with custom column options.
		''' </summary>
		Public Class VendorInvoiceCallChargeDetailAll
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceImportedChargeDetailAll)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' Sorted ascending by item number or name, the same field the ListSingle
						' variant uses.
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Item_Number_or_Name, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

			''' <summary>
			''' Single-record variant over the same view; instead of a fill helper, it builds its
			''' own column option map.
			''' </summary>
			Public Class DisplayListSingle
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceImportedChargeDetailAll)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return ListSingle
					End Get
				End Property

				''' <summary>
				''' Every column gets the read-only-for-existing default, except the Guid-typed
				''' columns and four named columns, which are set to excluded through colOverrides.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Dim defaultOption = CustomListFieldOptions.NewReadOnlyForExisting
					' Maps a field name to its options; only names found in this dictionary depart
					' from defaultOption.
					Dim colOverrides As New Dictionary(Of String, CustomListFieldOptions)

					Dim hideOptions = CustomListFieldOptions.NewExcluded

					' This runs before the named Add calls and receives colOverrides, so the
					' columns it records as exceptions for the Guid type sit in the same map as
					' the four names added next.
					Me.Fill_AddFieldExceptionsByDataType(displaySchema, hideOptions, colOverrides, GetType(Guid))
					' Dictionary.Add throws ArgumentException on a key that is already present, so
					' none of these four names may already have been added by the Guid pass above
					' or repeated in this list.
					colOverrides.Add(SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Customer_Number, False), hideOptions)
					colOverrides.Add(SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Invoice_Date, False), hideOptions)
					colOverrides.Add(SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Invoice_Number, False), hideOptions)
					colOverrides.Add(SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Vendor_Name, False), hideOptions)

					' The built map and default are handed over together; colOverrides must be
					' complete before this call.
					Me.Fill_CustomList(displaySchema, displayKey, defaultOption, colOverrides)

				End Sub
				''' <summary>
				''' The parent field is the view's GUID column, so this variant ties to one record
				''' while the List variant has no parent.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.GUID, False)
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Item_Number_or_Name, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class
		''' <summary>
		''' Billed call charge lists bound to the VendorInvoiceCallChargeDetailBilled view; the
		''' structure matches VendorInvoiceCallChargeDetailAll.
		''' </summary>
		Public Class VendorInvoiceCallChargeDetailBilled
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceCallChargeDetailBilled)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' The field name is resolved through the
						' VendorInvoiceImportedChargeDetailAll field constants, so the sort relies
						' on this view exposing a column with that same name.
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Item_Number_or_Name, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

			''' <summary>
			''' Single-record billed variant; its Fill builds the same exclusion map as the
			''' ImportedChargeDetailAll ListSingle.
			''' </summary>
			Public Class DisplayListSingle
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceCallChargeDetailBilled)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return ListSingle
					End Get
				End Property

				''' <summary>
				''' Matches the All variant step for step: read-only-for-existing by default, with
				''' Guid-typed columns and four named columns excluded.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Dim defaultOption = CustomListFieldOptions.NewReadOnlyForExisting
					Dim colOverrides As New Dictionary(Of String, CustomListFieldOptions)

					Dim hideOptions = CustomListFieldOptions.NewExcluded

					Me.Fill_AddFieldExceptionsByDataType(displaySchema, hideOptions, colOverrides, GetType(Guid))
					' The names come from the ImportedChargeDetailAll constants, so the Billed
					' view must expose columns with these names for the exclusions to match its
					' columns.
					colOverrides.Add(SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Customer_Number, False), hideOptions)
					colOverrides.Add(SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Invoice_Date, False), hideOptions)
					colOverrides.Add(SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Invoice_Number, False), hideOptions)
					colOverrides.Add(SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Vendor_Name, False), hideOptions)

					Me.Fill_CustomList(displaySchema, displayKey, defaultOption, colOverrides)

				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						' The GUID parent field is also resolved through the
						' ImportedChargeDetailAll constants.
						Return SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.GUID, False)
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Item_Number_or_Name, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class
		''' <summary>
		''' Unbilled call charge lists; the same two-variant layout as the Billed class, bound to
		''' the VendorInvoiceCallChargeDetailUnbilled view.
		''' </summary>
		Public Class VendorInvoiceCallChargeDetailUnbilled
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceCallChargeDetailUnbilled)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub

				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' The sort field is taken from the ImportedChargeDetailAll constants, as
						' in the Billed class.
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Item_Number_or_Name, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

			''' <summary>
			''' Single-record unbilled variant, with the same column exclusions as the other
			''' ListSingle classes.
			''' </summary>
			Public Class DisplayListSingle
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceCallChargeDetailUnbilled)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return ListSingle
					End Get
				End Property

				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Dim defaultOption = CustomListFieldOptions.NewReadOnlyForExisting
					Dim colOverrides As New Dictionary(Of String, CustomListFieldOptions)

					Dim hideOptions = CustomListFieldOptions.NewExcluded

					' The Guid-type pass comes before the four named Add calls, so a name added by
					' both would make Add throw.
					Me.Fill_AddFieldExceptionsByDataType(displaySchema, hideOptions, colOverrides, GetType(Guid))
					colOverrides.Add(SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Customer_Number, False), hideOptions)
					colOverrides.Add(SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Invoice_Date, False), hideOptions)
					colOverrides.Add(SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Invoice_Number, False), hideOptions)
					colOverrides.Add(SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Vendor_Name, False), hideOptions)

					Me.Fill_CustomList(displaySchema, displayKey, defaultOption, colOverrides)

				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.GUID, False)
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceImportedChargeDetailAll.Fields.Item_Number_or_Name, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class
		''' <summary>
		''' Call charge summary list with no parent field.
		''' </summary>
		Public Class VendorInvoiceCallChargeSummaryAll
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceCallChargeSummaryAll)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' Sorted ascending by directory number only.
						Return {SchemaRef.Fn(Schema.View.VendorInvoiceCallChargeSummaryAll.Fields.Directory_Number, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class
		''' <summary>
		''' Call detail import lists over the VendorImportCallDetailAll view, with an unparented
		''' List and a ListSingleInvoice variant.
		''' </summary>
		Public Class VendorImportCallDetailAll
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorImportCallDetailAll)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
					' Runs after the base fill on the same displaySchema, registering the view's
					' SiteGUID field item with SetLimitBySite and the flags True and False.
					displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.VendorImportCallDetailAll.Fields.SiteGUID), True, False)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' Three-level sort: call date, then call time, then extension. For
						' example, two calls on the same date at the same time are placed in
						' extension order.
						Return {SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.Call_Date, False),
								SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.Call_Time, False),
								SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.Extension, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

			''' <summary>
			''' Inherits DisplayList, so Fill (including the SetLimitBySite step), OrderByFields and
			''' SkipFillSchema all carry over; only the key and the parent field change.
			''' </summary>
			Public Class DisplayListSingleInvoice
				Inherits VendorImportCallDetailAll.DisplayList
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return ListSingleInvoice
					End Get
				End Property
				''' <summary>
				''' Ties this variant to one invoice through VendorInvoiceGUID; the base list it
				''' inherits returns String.Empty for this property.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.VendorInvoiceGUID, False)
					End Get
				End Property
			End Class

		End Class
		''' <summary>
		''' Billed call detail import lists, built the same way as VendorImportCallDetailAll.
		''' </summary>
		Public Class VendorImportCallDetailBilled
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorImportCallDetailBilled)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
					' The SiteGUID field item is taken from the VendorImportCallDetailAll view
					' constants, though this class is bound to the Billed view.
					displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.VendorImportCallDetailAll.Fields.SiteGUID), True, False)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' Uses the same three-level date, time and extension sort, with names from
						' the All view constants.
						Return {SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.Call_Date, False),
								SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.Call_Time, False),
								SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.Extension, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

			''' <summary>
			''' Inherits the Billed DisplayList, so the site setup and sort carry over unchanged.
			''' </summary>
			Public Class DisplayListSingleInvoice
				Inherits VendorImportCallDetailBilled.DisplayList
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return ListSingleInvoice
					End Get
				End Property
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.VendorInvoiceGUID, False)
					End Get
				End Property
			End Class

		End Class
		''' <summary>
		''' Unbilled call detail import lists, which mirror the Billed class.
		''' </summary>
		Public Class VendorImportCallDetailUnbilled
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorImportCallDetailUnbilled)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
					' As in the Billed class, the site field item is resolved through the
					' VendorImportCallDetailAll constants.
					displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.VendorImportCallDetailAll.Fields.SiteGUID), True, False)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return {SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.Call_Date, False),
								SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.Call_Time, False),
								SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.Extension, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

			''' <summary>
			''' Per-invoice unbilled variant that inherits everything from the Unbilled DisplayList
			''' except the key and the parent field.
			''' </summary>
			Public Class DisplayListSingleInvoice
				Inherits VendorImportCallDetailUnbilled.DisplayList
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return ListSingleInvoice
					End Get
				End Property
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return SchemaRef.Fn(Schema.View.VendorImportCallDetailAll.Fields.VendorInvoiceGUID, False)
					End Get
				End Property
			End Class

		End Class
		''' <summary>
		''' Exchange rates attached to a vendor invoice; bound to Schema.VendorInvoiceExchangeRate
		''' rather than to a type under Schema.View.
		''' </summary>
		Public Class VendorInvoiceExchangeRate
			Inherits Interfaces.DisplayClassBase

			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.VendorInvoiceExchangeRate)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				''' <summary>
				''' Uses Fill_SkipGuidField with Editable, unlike the view lists above, which pass
				''' ForExistingRecords.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						' Parented by VendorInvoiceGUID, so the rates are listed for one invoice.
						Return SchemaRef.Fn(Schema.VendorInvoiceExchangeRate.Fields.VendorInvoiceGUID, False)
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' Sorts by the rate type GUID column, so the order follows GUID values,
						' not rate type names.
						Return {SchemaRef.Fn(Schema.VendorInvoiceExchangeRate.Fields.CurrencyExchangeRateTypeGUID, False)}
					End Get
				End Property
				''' <summary>
				''' One of the few overrides that return False; the others in this file return True.
				''' </summary>
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property
			End Class
		End Class

		''' <summary>
		''' Exchange rate types, with an insert/update form and a list that share the same fill and
		''' sort.
		''' </summary>
		Public Class CurrencyExchangeRateType
			Inherits Interfaces.DisplayClassBase

			''' <summary>
			''' ParentGUIDFieldName is not overridden in this class, so its value comes from
			''' DisplayItemBase.
			''' </summary>
			Public Class DisplayInsertUpdate
				Inherits Interfaces.DisplayItemBase(Of Schema.CurrencyExchangeRateType)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return InsertUpdate
					End Get
				End Property
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
				End Sub
				''' <summary>
				''' Sorted by the rate type name.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return {SchemaRef.Fn(Schema.CurrencyExchangeRateType.Fields.Exchange_Rate_Type, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property

			End Class

			''' <summary>
			''' List form of the rate types, with no parent field and the same editable fill as the
			''' form above.
			''' </summary>
			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.CurrencyExchangeRateType)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						Return {SchemaRef.Fn(Schema.CurrencyExchangeRateType.Fields.Exchange_Rate_Type, False)}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return False
					End Get
				End Property
			End Class

		End Class
		''' <summary>
		''' Billed imported call list bound to Schema.BillingPeriodImportedCalls.
		''' </summary>
		Public Class VendorImportBilledCallDetail
			Inherits Interfaces.DisplayClassBase
			Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.BillingPeriodImportedCalls)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub
				Public Overrides ReadOnly Property ParentGUIDFieldName As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields As String()
					Get
						' A single combined date-time field sorted descending puts the latest call
						' first; no separate time field is needed as a tie-breaker, unlike the
						' VendorImport call lists.
						Return {SchemaRef.Fn(Schema.BillingPeriodImportedCalls.Fields.Call_Date_and_Time, False) & " DESC"}
					End Get
				End Property
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class
		''' <summary>
		''' Billed call charge list bound to Schema.BillingPeriodImportedCharges.
		''' </summary>
		Public Class VendorInvoiceListBilledCallCharge
			Inherits Interfaces.DisplayClassBase

			Partial Public Class DisplayList
				Inherits Interfaces.DisplayItemBase(Of Schema.BillingPeriodImportedCharges)
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				''' <summary>
				''' Only DisplayKey and Fill are overridden in this class; the parent field, sort
				''' and SkipFillSchema values come from DisplayItemBase.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
					Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub
			End Class

		End Class

	End Class

End Namespace
