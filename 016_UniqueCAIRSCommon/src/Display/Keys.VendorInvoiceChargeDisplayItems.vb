' Sets up the list displays for three screens: imported billed call charges, vendor invoice charge
' summaries and adjustable work orders. Each nested DisplayList inherits DisplayItemBase over its
' schema type and overrides properties that the base class reads when it builds the list, such as
' the parent GUID field name, the sort fields and the SkipFillSchema flag. The charge summary list
' hands its field setup to the inherited Fill_SkipGuidDataType. The work order list builds its
' fields itself: it walks the view's fields, picks a visibility and read-only mode for each one,
' and adds each field to the display table in view order.
Imports Unique.CAIRS.Common.CallingSteps.ResultAssociate

Namespace Display
	''' <summary>
	''' This partial class contains the Key Classes
	''' </summary>
	''' <remarks></remarks>
	Partial Public Class Keys

		Partial Public Class VendorInvoiceListBilledCallCharge
			Inherits Interfaces.DisplayClassBase
			Partial Public Class DisplayList
				Inherits Display.Interfaces.DisplayItemBase(Of Schema.BillingPeriodImportedCharges)
				''' <summary>
				''' Returns an empty string, so this list names no parent GUID column for the base
				''' class to link rows to a parent record.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						Return String.Empty
					End Get
				End Property
				''' <summary>
				''' Sorts by invoice date, newest first, then by item number or name in ascending
				''' order, because that entry has no direction suffix. For example, two charges with
				''' the same invoice date and items "A" and "B" list A before B.
				''' </summary>
				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' SchemaRef.Fn turns each Fields enum value into its column name. " DESC"
						' is appended as plain text, so the resulting string depends on Fn
						' returning a bare column name.
						Return New String() {SchemaRef.Fn(Schema.BillingPeriodImportedCharges.Fields.Invoice_Date) & " DESC", SchemaRef.Fn(Schema.BillingPeriodImportedCharges.Fields.Item_Number_or_Name)}
					End Get
				End Property
				''' <summary>
				''' Returns a constant True for the base class to read. The summary list below does
				''' the same, but the work order list does not override this property.
				''' </summary>
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class
		End Class

		Partial Public Class VendorInvoiceAllChargeSummary
			Inherits Interfaces.DisplayClassBase
			Public Class DisplayList
				Inherits Display.Interfaces.DisplayItemBase(Of Schema.View.VendorInvoiceAllChargeSummary)

				''' <summary>
				''' Uses the inherited List value as this list's display key, which is the same
				''' choice the work order list makes.
				''' </summary>
				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				''' <summary>
				''' Builds no fields itself. It passes the display schema and key to the inherited
				''' Fill_SkipGuidDataType, with ForExistingRecords as the read-only mode that helper
				''' receives.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
				End Sub
				''' <summary>
				''' Like the billed charge list, this list names no parent GUID field.
				''' </summary>
				Public Overrides ReadOnly Property ParentGUIDFieldName() As String
					Get
						Return String.Empty
					End Get
				End Property
				Public Overrides ReadOnly Property OrderByFields() As String()
					Get
						' Sorts on one key only, newest Bill_From_Date first. No second field is
						' given, so no order is set here for summary rows that share the same
						' date.
						Return New String() {SchemaRef.Fn(Schema.View.VendorInvoiceAllChargeSummary.Fields.Bill_From_Date) & " DESC"} ' This creates descending order
					End Get
				End Property
				''' <summary>
				''' Returns True, matching the billed charge list.
				''' </summary>
				Public Overrides ReadOnly Property SkipFillSchema() As Boolean
					Get
						Return True
					End Get
				End Property
			End Class

		End Class

		Partial Public Class WorkOrderAdjustable
			Inherits Interfaces.DisplayClassBase
			Partial Public Class DisplayList
				Inherits Display.Interfaces.DisplayItemBase(Of Schema.View.WorkOrderAdjustable)

				Public Overrides ReadOnly Property DisplayKey As String
					Get
						Return List
					End Get
				End Property
				''' <summary>
				''' Lists each field explicitly so that changes to the view schema do not silently
				''' change how known columns behave. Every column in ViewFields becomes one display
				''' field. Named columns get their settings from the Select Case, and any other
				''' column falls to Case Else.
				''' </summary>
				Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
					' with this key, safer to set it up explicitly so view schema changes dont break us.	
					With SchemaRef
						' Records SchemaRef as the source schema before any field is added, so the
						' display schema points back to the view its table is built from.
						displaySchema.SourceSchema = SchemaRef
						Dim addField As Boolean = True
						' Loops over SchemaRef's view fields in their own order, which is the
						' order the fields are added to the display table.
						For Each viewField As Unique.Utilities.DBField In .ViewFields

							' Both variables are declared inside the loop, and every Case branch,
							' including Case Else, assigns both. So no setting carries over from
							' the previous field.
							Dim calculateVisibility As Schema.BaseDisplayCustomization.Visibility
							Dim calculateReadonly As Schema.BaseDisplayCustomization.IsReadonly


							' Compares each field's NameInView with the column name Fn gives for a
							' Fields enum value. If a view column is renamed but the enum is not,
							' the Case no longer matches and the column falls to Case Else.
							Select Case viewField.NameInView
								' The GUID key column is the only named column that is hidden, and
								' it is read-only for existing records.
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.GUID)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.FalseValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
								' The contact name and phone, plus the organization, customer
								' code, account, subscriber, category, switch and building GUIDs,
								' are all visible and editable. So they can be changed on existing
								' work orders as well as new ones.
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Contact_Name)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Contact_Phone)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.OrganizationGUID)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.CustomerCodeGUID)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.AccountGUID)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.SubscriberGUID)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.WorkOrderCategoryGUID)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.SwitchGUID)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.BuildingGUID)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								' The thirty Order_Trouble_Misc columns, numbered 1 to 30, each
								' have their own Case with the same settings: visible and
								' editable. A new misc column needs its own Case here, or it falls
								' to Case Else.
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_1)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_2)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_3)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_4)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_5)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_6)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_7)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_8)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_9)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_10)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_11)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_12)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_13)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_14)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_15)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_16)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_17)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_18)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_19)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_20)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_21)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_22)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_23)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_24)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_25)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_26)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_27)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_28)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_29)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Order_Trouble_Misc_30)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								' Description, Portal_Request and TCOGuid are also visible and
								' editable. These are the last named columns before the default.
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Description)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.Portal_Request)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								Case .Fn(Schema.View.WorkOrderAdjustable.Fields.TCOGuid)
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.Editable
								' Any view column not named above is shown but is read-only for
								' existing records. For example, a column added to the view later
								' appears in the list but can't be edited on a saved work order
								' until a Case is added for it.
								Case Else
									calculateVisibility = Schema.BaseDisplayCustomization.Visibility.TrueValue
									calculateReadonly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
							End Select
							' Adds the field through the inherited Fill__SingleField (the name has
							' a double underscore), passing the display table, key, view field,
							' the two chosen modes and the view name. One call is made per field,
							' in loop order.
							If addField Then Fill__SingleField(displaySchema.DisplayTable, displayKey, viewField, calculateReadonly, .ViewName, calculateVisibility)
						Next viewField
						' Names the display table after the view, and only once every field has
						' been added.
						displaySchema.DisplayTable.TableName = .ViewName
					End With
				End Sub

			End Class

		End Class

	End Class

End Namespace
