' Schema metadata for two database views in the vendor invoice import area.
' VendorMediaImportEquipmentServiceDetailSingle gives qualified field names, a field collection
' cached per instance, lookup of one field, and the view name; the collection comes from its
' GetFields and the name from ViewNameShared. VendorInvoiceImportedChargeDetailAll builds its
' field collection by pairing columns from its ViewSchema sources with columns from an outer-apply
' subquery, renaming each column to a member name of its own Fields enum. Because lookups key on
' enum names through ToString, the aliases given at Add time must match those enum names exactly.
' The class also reports three meta action classes through GetMetaProperties.
Option Strict On

Imports System.ComponentModel
Imports Unique.Utilities

Imports DBSchema = Unique.Cairs.Common.Schema

Namespace Schema
	Partial Public Class View

#Region "Vendor Invoice Import"

		Partial Public Class VendorMediaImportEquipmentServiceDetailSingle

			Implements IClsDatabaseView
			Implements IClsDataDefinition

#Region "Static"

			''' <summary>Returns proper insert qualified syntax</summary>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					' With includeViewName set to True, the enum member's name gets the literal
					' view name and a dot in front of it, giving
					' "VendorMediaImportEquipmentServiceDetailSingle.X" for a member X. Otherwise
					' only the bare member name comes back. No bracket quoting is added in either
					' case.
					If includeViewName Then
						Return "VendorMediaImportEquipmentServiceDetailSingle." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

#End Region


#Region "Public Properties"

			''' <summary>Returns a templated property field or otherwise -- warning, this is not to be used for ordering.</summary>
			Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' Lazy cache: the first read builds the collection through GetFields, and
					' later reads on the same instance return that same collection object. Any
					' change a caller makes to it is therefore seen by every later reader on this
					' instance.
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If

					Return m_DbFields
				End Get
			End Property

			''' <summary>Returns individual template fields.</summary>
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					' Filling the cache through ViewFields keeps a single build path. The lookup
					' key is the enum member's ToString, so it only finds fields whose collection
					' key equals that name.
					If IsNothing(m_DbFields) Then
						m_DbFields = ViewFields
					End If

					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			''' <summary>Returns the name of the view.</summary>
			Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					' Both interface members return the shared name, so every instance reports the
					' same view name.
					Return ViewNameShared
				End Get
			End Property

#End Region

		End Class 'VendorMediaImportEquipmentServiceDetailSingle


		Partial Public Class VendorInvoiceImportedChargeDetailAll
			Implements IClsDatabaseView
			Implements IClsDataDefinition
			''' <summary>
			''' Each call builds a new MetaSchemaProperties object and adds the action classes
			''' Vendor, VendorInvoice and BillingAccount, in that order. Callers can therefore
			''' change the result without affecting other calls.
			''' </summary>
			Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim metaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
				metaSchemaProperties.ActionClass.Add("Vendor")
				metaSchemaProperties.ActionClass.Add("VendorInvoice")
				metaSchemaProperties.ActionClass.Add("BillingAccount")

				Return metaSchemaProperties
			End Function

		End Class

#End Region

#Region "Field Collections"

		Partial Public Class VendorInvoiceImportedChargeDetailAll

			''' <summary>Use by deriving views or joined views that redefine fields</summary>
			Friend Shared Function GetFields() As DBFieldCollection
				' Supplies a new ViewSchema. Deriving or joined views can call GetFields_Unbilled
				' with their own schema, so the same column list gets their own source
				' qualification.
				Return GetFields_Unbilled(New VendorInvoiceImportedChargeDetailAll.ViewSchema)
			End Function

			''' <summary>Use by deriving views or joined views that redefine fields</summary>
			Friend Shared Function GetFields_Unbilled(ByVal sch As VendorInvoiceImportedChargeDetailAll.ViewSchema) As DBFieldCollection
				' A single subquery instance supplies every site, account, organization,
				' subscriber, customer code and funded-program column below. All of those columns
				' share its qualification.
				Dim ocvSch As New OuterApplySubQuery(True)

				' Fields are added in a fixed sequence, so the collection's order follows the
				' order of the Add calls below.
				Dim dbf As New DBFieldCollection()

				' Each Add pairs a source column with an alias taken from this view's Fields enum.
				' Both the invoice and the charge own a GUID column, so the charge's GUID is
				' renamed CallChargeGUID to keep the two apart and leave GUID meaning the invoice.
				dbf.Add(sch.Invoice(VendorInvoice.Fields.GUID), Fields.GUID.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.GUID), Fields.CallChargeGUID.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.VendorImportFileGUID), Fields.VendorImportFileGUID.ToString)
				dbf.Add(sch.Invoice(VendorInvoice.Fields.Invoice_Number), Fields.Invoice_Number.ToString)
				dbf.Add(sch.Invoice(VendorInvoice.Fields.Invoice_Date), Fields.Invoice_Date.ToString)
				dbf.Add(sch.Vendor(Vendor.Fields.Vendor_Name), Fields.Vendor_Name.ToString)
				dbf.Add(sch.Invoice(VendorInvoice.Fields.Customer_Number), Fields.Customer_Number.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Commercial_Number), Fields.Commercial_Number.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Call_Type), Fields.Call_Type.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Tariff), Fields.Tariff.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Charge_Date_and_Time), Fields.Charge_Date_and_Time.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Cost), Fields.Cost.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Foreign_Currency_Cost), Fields.Foreign_Currency_Cost.ToString)
				dbf.Add(sch.File(VendorInvoiceImportFile.Fields.File_Name), Fields.File_Name.ToString)
				' This column has no source table. It is the literal NULL, aliased
				' Billing_Run_Creation_Date, and typed Date so that consumers still see a
				' date-typed column.
				dbf.Add(New DBField(String.Empty, "NULL", Fields.Billing_Run_Creation_Date.ToString, GetType(Date)))
				' Billing start and end dates come from the BillPeriod source, not from the charge
				' itself.
				dbf.Add(sch.BillPeriod(BillingPeriod.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString)
				dbf.Add(sch.BillPeriod(BillingPeriod.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString)
				' From here the values come from the outer-apply subquery instead of the
				' ViewSchema sources. They keep their subquery names as aliases.
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.Site), Fields.Site.ToString)
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.Account_Number), Fields.Account_Number.ToString)
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.Organization_Name), Fields.Organization_Name.ToString)
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.Organization_Path), Fields.Organization_Path.ToString)
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.Subscriber_Name), Fields.Subscriber_Name.ToString)
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.Customer_Code), Fields.Customer_Code.ToString)
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.Funded_Program), Fields.Funded_Program.ToString)
				' The source column Mission_Funded is exposed under the alias Is_Mission_Funded.
				' Code that looks it up must use the alias.
				dbf.Add(sch.TypeOfService(TypeOfService.Fields.Mission_Funded), Fields.Is_Mission_Funded.ToString)
				dbf.Add(sch.TypeOfService(TypeOfService.Fields.Type_of_Service_ID), Fields.Type_of_Service_ID.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.ChargeType), Fields.ChargeType.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Equipment_Name), Fields.Equipment_Name.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Vendor_Equipment_Name), Fields.Vendor_Equipment_Name.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Quantity), Fields.Quantity.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.BillingRunGUID), Fields.BillingRunGUID.ToString)
				' These identifier columns also come from the outer-apply subquery, alongside the
				' display names added above them.
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.FundedProgramGUID), Fields.FundedProgramGUID.ToString)
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.SiteGUID), Fields.SiteGUID.ToString)
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
				dbf.Add(ocvSch(VendorInvoiceImportedChargeDetailAll.OuterApplySubQuery.Fields.CustomerCodeGUID), Fields.CustomerCodeGUID.ToString)
				' TypeOfServiceGUID is read from the call type source, not from the TypeOfService
				' source used two fields earlier.
				dbf.Add(sch.CallType(UCE_CallTypes.Fields.TypeOfServiceGUID), Fields.TypeOfServiceGUID.ToString)
				' The vendor identifier is read from the invoice, while Vendor_Name above comes
				' from the Vendor source.
				dbf.Add(sch.Invoice(VendorInvoice.Fields.VendorGUID), Fields.VendorGUID.ToString)
				' The ten miscellaneous charge columns pass through under their source names.
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Vendor_Charge_Miscellaneous_1), Fields.Vendor_Charge_Miscellaneous_1.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Vendor_Charge_Miscellaneous_2), Fields.Vendor_Charge_Miscellaneous_2.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Vendor_Charge_Miscellaneous_3), Fields.Vendor_Charge_Miscellaneous_3.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Vendor_Charge_Miscellaneous_4), Fields.Vendor_Charge_Miscellaneous_4.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Vendor_Charge_Miscellaneous_5), Fields.Vendor_Charge_Miscellaneous_5.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Vendor_Charge_Miscellaneous_6), Fields.Vendor_Charge_Miscellaneous_6.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Vendor_Charge_Miscellaneous_7), Fields.Vendor_Charge_Miscellaneous_7.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Vendor_Charge_Miscellaneous_8), Fields.Vendor_Charge_Miscellaneous_8.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Vendor_Charge_Miscellaneous_9), Fields.Vendor_Charge_Miscellaneous_9.ToString)
				dbf.Add(sch.Charge(VendorInvoiceImportedCharge.Fields.Vendor_Charge_Miscellaneous_10), Fields.Vendor_Charge_Miscellaneous_10.ToString)


				Return dbf
			End Function

			''' <summary>
			''' The member names act as column aliases through ToString. Renaming a member changes
			''' the alias that GetFields_Unbilled produces, and it also changes the key that lookups
			''' use.
			''' </summary>
			Public Enum Fields
			    GUID
			    CallChargeGUID
			    VendorImportFileGUID
			    Invoice_Number
			    Invoice_Date
			    Vendor_Name
			    Customer_Number
			    Item_Number_or_Name
			    Commercial_Number
			    Call_Type
			    Tariff
			    Charge_Date_and_Time
			    Cost
			    Foreign_Currency_Cost
			    File_Name
			    Billing_Run_Creation_Date
			    Billing_Start_Date
			    Billing_End_Date
			    Site
			    Account_Number
			    Organization_Name
			    Organization_Path
			    Subscriber_Name
			    Customer_Code
			    Funded_Program
			    Is_Mission_Funded
			    Type_of_Service_ID
			    ChargeType
			    Equipment_Name
			    Vendor_Equipment_Name
			    Quantity
			    BillingRunGUID
			    FundedProgramGUID
			    BillingAccountGUID
			    OrganizationGUID
			    SiteGUID
			    SubscriberGUID
			    CustomerCodeGUID
			    TypeOfServiceGUID
			    VendorGUID
			    Vendor_Charge_Miscellaneous_1
			    Vendor_Charge_Miscellaneous_2
			    Vendor_Charge_Miscellaneous_3
			    Vendor_Charge_Miscellaneous_4
			    Vendor_Charge_Miscellaneous_5
			    Vendor_Charge_Miscellaneous_6
			    Vendor_Charge_Miscellaneous_7
			    Vendor_Charge_Miscellaneous_8
			    Vendor_Charge_Miscellaneous_9
			    Vendor_Charge_Miscellaneous_10
			    DialedDirectoryNumberAccountGUID
			End Enum
		End Class


#End Region

	End Class
End Namespace
