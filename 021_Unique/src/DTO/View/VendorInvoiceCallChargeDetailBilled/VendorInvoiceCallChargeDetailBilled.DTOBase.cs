/*
 * Maps one row of the VendorInvoiceCallChargeDetailBilled view onto a plain object with one
 * property per column, for reading billed call-charge detail. Each property carries two Column
 * attributes naming the same column, one read by the project's reflection utilities and one by the
 * NPoco mapper, so both layers resolve the property to the same column. Copy returns a separate
 * duplicate of a row for callers that want to change values without touching the original.
 */
#region

using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

#endregion

namespace Unique.DTO.View.VendorInvoiceCallChargeDetailBilled {
	/// <summary>
	/// Under NPoco's ExplicitColumns rule only properties carrying its Column attribute are mapped,
	/// so a property added without one is ignored by that mapper. The view name appears in both
	/// TableOrView and TableName and must be kept the same in each.
	/// </summary>
	[Serializable]
	[TableOrView("VendorInvoiceCallChargeDetailBilled")]
	[TableName("VendorInvoiceCallChargeDetailBilled")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

        #region FilDefs

		/// <summary>
		/// The two attributes on each property must name the same column; if they drift apart, the
		/// reflection layer and NPoco no longer agree on which column feeds the property.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CallChargeGUID")]
		[Unique.Lib.NPoco.Column("CallChargeGUID")]
		public Guid CallChargeGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("VendorImportFileGUID")]
		[Unique.Lib.NPoco.Column("VendorImportFileGUID")]
		public Guid VendorImportFileGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Invoice_Number")]
		[Unique.Lib.NPoco.Column("Invoice_Number")]
		public string InvoiceNumber { get; set; }

		/// <summary>
		/// InvoiceDate is a non-nullable DateTime, so the object cannot express a missing invoice
		/// date, whereas ChargeDateandTime below is nullable and can.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Invoice_Date")]
		[Unique.Lib.NPoco.Column("Invoice_Date")]
		public DateTime InvoiceDate { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
		[Unique.Lib.NPoco.Column("Vendor_Name")]
		public string VendorName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Customer_Number")]
		[Unique.Lib.NPoco.Column("Customer_Number")]
		public string CustomerNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
		[Unique.Lib.NPoco.Column("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Commercial_Number")]
		[Unique.Lib.NPoco.Column("Commercial_Number")]
		public string CommercialNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Call_Type")]
		[Unique.Lib.NPoco.Column("Call_Type")]
		public string CallType { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Tariff")]
		[Unique.Lib.NPoco.Column("Tariff")]
		public string Tariff { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Charge_Date_and_Time")]
		[Unique.Lib.NPoco.Column("Charge_Date_and_Time")]
		public DateTime? ChargeDateandTime { get; set; }

		/// <summary>
		/// Cost is a non-nullable decimal, while ForeignCurrencyCost below may be null, so code
		/// that sums foreign amounts must handle rows without one, for example with
		/// GetValueOrDefault.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Cost")]
		[Unique.Lib.NPoco.Column("Cost")]
		public decimal Cost { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Foreign_Currency_Cost")]
		[Unique.Lib.NPoco.Column("Foreign_Currency_Cost")]
		public decimal? ForeignCurrencyCost { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("File_Name")]
		[Unique.Lib.NPoco.Column("File_Name")]
		public string FileName { get; set; }

		/// <summary>
		/// The three billing dates are non-nullable, unlike ChargeDateandTime; a DTOBasic filled by
		/// hand keeps DateTime's default value in any of them that is not set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Billing_Run_Creation_Date")]
		[Unique.Lib.NPoco.Column("Billing_Run_Creation_Date")]
		public DateTime BillingRunCreationDate { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
		[Unique.Lib.NPoco.Column("Billing_Start_Date")]
		public DateTime BillingStartDate { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
		[Unique.Lib.NPoco.Column("Billing_End_Date")]
		public DateTime BillingEndDate { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Site")]
		[Unique.Lib.NPoco.Column("Site")]
		public string Site { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Account_Number")]
		[Unique.Lib.NPoco.Column("Account_Number")]
		public string AccountNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
		[Unique.Lib.NPoco.Column("Organization_Name")]
		public string OrganizationName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
		[Unique.Lib.NPoco.Column("Organization_Path")]
		public string OrganizationPath { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Subscriber_Name")]
		[Unique.Lib.NPoco.Column("Subscriber_Name")]
		public string SubscriberName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Customer_Code")]
		[Unique.Lib.NPoco.Column("Customer_Code")]
		public string CustomerCode { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Funded_Program")]
		[Unique.Lib.NPoco.Column("Funded_Program")]
		public string FundedProgram { get; set; }

		/// <summary>
		/// IsMissionFunded is a plain bool, so the property has no third state for an unknown
		/// value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Is_Mission_Funded")]
		[Unique.Lib.NPoco.Column("Is_Mission_Funded")]
		public bool IsMissionFunded { get; set; }

		/// <summary>
		/// TypeofServiceID holds a string and is a different column from the TypeOfServiceGUID key
		/// further down; the names differ in case and suffix, so pick the intended one with care.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Type_of_Service_ID")]
		[Unique.Lib.NPoco.Column("Type_of_Service_ID")]
		public string TypeofServiceID { get; set; }

		/// <summary>
		/// ChargeType is a byte, so it holds only 0 to 255; what each value means is not defined in
		/// this class.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("ChargeType")]
		[Unique.Lib.NPoco.Column("ChargeType")]
		public byte ChargeType { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Equipment_Name")]
		[Unique.Lib.NPoco.Column("Equipment_Name")]
		public string EquipmentName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Vendor_Equipment_Name")]
		[Unique.Lib.NPoco.Column("Vendor_Equipment_Name")]
		public string VendorEquipmentName { get; set; }

		/// <summary>
		/// Quantity is a nullable decimal, so a row without a quantity can be held as null instead
		/// of zero.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Quantity")]
		[Unique.Lib.NPoco.Column("Quantity")]
		public decimal? Quantity { get; set; }

		/// <summary>
		/// BillingRunGUID is required, while every key from FundedProgramGUID through VendorGUID is
		/// a nullable Guid, so a billed row may lack any of those links.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]
		[Unique.Lib.NPoco.Column("BillingRunGUID")]
		public Guid BillingRunGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("FundedProgramGUID")]
		[Unique.Lib.NPoco.Column("FundedProgramGUID")]
		public Guid? FundedProgramGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public Guid? BillingAccountGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public Guid? SiteGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		public Guid? CustomerCodeGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
		[Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
		public Guid? TypeOfServiceGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("VendorGUID")]
		[Unique.Lib.NPoco.Column("VendorGUID")]
		public Guid? VendorGUID { get; set; }

		/// <summary>
		/// Ten free-text miscellaneous columns follow, numbered 1 to 10; adding an eleventh means a
		/// new property with both Column attributes and a matching SchemaName method.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_1")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_1")]
		public string VendorChargeMiscellaneous1 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_2")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_2")]
		public string VendorChargeMiscellaneous2 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_3")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_3")]
		public string VendorChargeMiscellaneous3 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_4")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_4")]
		public string VendorChargeMiscellaneous4 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_5")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_5")]
		public string VendorChargeMiscellaneous5 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_6")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_6")]
		public string VendorChargeMiscellaneous6 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_7")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_7")]
		public string VendorChargeMiscellaneous7 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_8")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_8")]
		public string VendorChargeMiscellaneous8 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_9")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_9")]
		public string VendorChargeMiscellaneous9 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_10")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_10")]
		public string VendorChargeMiscellaneous10 { get; set; }

		#endregion

		/// <summary>
		/// MemberwiseClone makes a shallow copy; because every property here is a value type or an
		/// immutable string, edits to the copy never reach the original. A reference-type property
		/// added later would be shared between the two objects.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}
}
