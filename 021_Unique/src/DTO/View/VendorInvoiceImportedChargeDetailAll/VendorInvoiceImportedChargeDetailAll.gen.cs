/*
 * Maps one row of the VendorInvoiceImportedChargeDetailAll view. A row carries the invoice and
 * vendor identity, the charged item, call type and tariff, the charge time, costs and quantity,
 * the billing run dates, and the site, account, organization, subscriber, customer code, funded
 * program and service names. It also holds nullable GUIDs for those links and ten free-form vendor
 * text columns. Column names appear only in the attributes here, so any code that names these
 * columns as strings must repeat them by hand. Query takes all of its behaviour from CommonQuery
 * typed to DTOBasic.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using COF_DTOBase = Unique.CoreBase.DTO.IDTOBase;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorInvoiceImportedChargeDetailAll
{
    /// <summary>
    /// Under NPoco's ExplicitColumns, only properties with its Column attribute are mapped. Each
    /// property here also carries the Unique ColumnAttribute with the same name, and the two
    /// strings must be kept identical when renaming.
    /// </summary>
    [Serializable]
    [TableOrView("VendorInvoiceImportedChargeDetailAll")]
    [TableName("VendorInvoiceImportedChargeDetailAll")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {

		/// <summary>
		/// GUID, CallChargeGUID and VendorImportFileGUID are non-nullable and hold Guid.Empty on a
		/// new instance. The column is named VendorImportFileGUID here but
		/// VendorInvoiceImportFileGUID in the file detail view, so code relating the two must name
		/// each column separately.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CallChargeGUID")]
		[Unique.Lib.NPoco.Column("CallChargeGUID")]
		public System.Guid CallChargeGUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorImportFileGUID")]
		[Unique.Lib.NPoco.Column("VendorImportFileGUID")]
		public System.Guid VendorImportFileGUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Invoice_Number")]
		[Unique.Lib.NPoco.Column("Invoice_Number")]
		public string InvoiceNumber {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Invoice_Date")]
		[Unique.Lib.NPoco.Column("Invoice_Date")]
		public System.DateTime InvoiceDate {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Name")]
		[Unique.Lib.NPoco.Column("Vendor_Name")]
		public string VendorName {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Number")]
		[Unique.Lib.NPoco.Column("Customer_Number")]
		public string CustomerNumber {get;set;}
		/// <summary>
		/// The property name drops the underscores and keeps the lowercase "or", giving
		/// ItemNumberorName. Mapping goes by the attribute string, so the property can be renamed
		/// without touching the column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Number_or_Name")]
		[Unique.Lib.NPoco.Column("Item_Number_or_Name")]
		public string ItemNumberorName {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Commercial_Number")]
		[Unique.Lib.NPoco.Column("Commercial_Number")]
		public string CommercialNumber {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Type")]
		[Unique.Lib.NPoco.Column("Call_Type")]
		public string CallType {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Tariff")]
		[Unique.Lib.NPoco.Column("Tariff")]
		public string Tariff {get;set;}
		/// <summary>
		/// ChargeDateandTime follows the same naming and is nullable, so a charge row can lack a
		/// timestamp.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Charge_Date_and_Time")]
		[Unique.Lib.NPoco.Column("Charge_Date_and_Time")]
		public System.DateTime? ChargeDateandTime {get;set;}
		/// <summary>
		/// Cost is a non-nullable decimal that starts at 0m, so an unset cost cannot be told apart
		/// from a zero charge. ForeignCurrencyCost is nullable and starts as null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Cost")]
		[Unique.Lib.NPoco.Column("Cost")]
		public decimal Cost {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Foreign_Currency_Cost")]
		[Unique.Lib.NPoco.Column("Foreign_Currency_Cost")]
		public decimal? ForeignCurrencyCost {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("File_Name")]
		[Unique.Lib.NPoco.Column("File_Name")]
		public string FileName {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Run_Creation_Date")]
		[Unique.Lib.NPoco.Column("Billing_Run_Creation_Date")]
		public System.DateTime? BillingRunCreationDate {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Start_Date")]
		[Unique.Lib.NPoco.Column("Billing_Start_Date")]
		public System.DateTime? BillingStartDate {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_End_Date")]
		[Unique.Lib.NPoco.Column("Billing_End_Date")]
		public System.DateTime? BillingEndDate {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]
		[Unique.Lib.NPoco.Column("Site")]
		public string Site {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number")]
		[Unique.Lib.NPoco.Column("Account_Number")]
		public string AccountNumber {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Name")]
		[Unique.Lib.NPoco.Column("Organization_Name")]
		public string OrganizationName {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Path")]
		[Unique.Lib.NPoco.Column("Organization_Path")]
		public string OrganizationPath {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Name")]
		[Unique.Lib.NPoco.Column("Subscriber_Name")]
		public string SubscriberName {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Code")]
		[Unique.Lib.NPoco.Column("Customer_Code")]
		public string CustomerCode {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Funded_Program")]
		[Unique.Lib.NPoco.Column("Funded_Program")]
		public string FundedProgram {get;set;}
		/// <summary>
		/// IsMissionFunded has three states. A test such as IsMissionFunded == true treats null the
		/// same as false, while IsMissionFunded != false treats null as true.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Mission_Funded")]
		[Unique.Lib.NPoco.Column("Is_Mission_Funded")]
		public bool? IsMissionFunded {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Type_of_Service_ID")]
		[Unique.Lib.NPoco.Column("Type_of_Service_ID")]
		public string TypeofServiceID {get;set;}
		/// <summary>
		/// ChargeType is a byte, so it holds only 0 to 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ChargeType")]
		[Unique.Lib.NPoco.Column("ChargeType")]
		public byte ChargeType {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Equipment_Name")]
		[Unique.Lib.NPoco.Column("Equipment_Name")]
		public string EquipmentName {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Equipment_Name")]
		[Unique.Lib.NPoco.Column("Vendor_Equipment_Name")]
		public string VendorEquipmentName {get;set;}
		/// <summary>
		/// Quantity is decimal? and may be null even when Cost is set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Quantity")]
		[Unique.Lib.NPoco.Column("Quantity")]
		public decimal? Quantity {get;set;}
		/// <summary>
		/// These link GUIDs are all nullable, so a charge row may lack any of them. A missing link
		/// shows as null (test HasValue), not as Guid.Empty.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingRunGUID")]
		[Unique.Lib.NPoco.Column("BillingRunGUID")]
		public System.Guid? BillingRunGUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FundedProgramGUID")]
		[Unique.Lib.NPoco.Column("FundedProgramGUID")]
		public System.Guid? FundedProgramGUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public System.Guid? BillingAccountGUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public System.Guid? OrganizationGUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public System.Guid? SiteGUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public System.Guid? SubscriberGUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CustomerCodeGUID")]
		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		public System.Guid? CustomerCodeGUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TypeOfServiceGUID")]
		[Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
		public System.Guid? TypeOfServiceGUID {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorGUID")]
		[Unique.Lib.NPoco.Column("VendorGUID")]
		public System.Guid? VendorGUID {get;set;}
		/// <summary>
		/// Ten numbered vendor text columns follow, 1 through 10, each mapped by its own attribute
		/// pair. Adding another means another property with both attributes.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Charge_Miscellaneous_1")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_1")]
		public string VendorChargeMiscellaneous1 {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Charge_Miscellaneous_2")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_2")]
		public string VendorChargeMiscellaneous2 {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Charge_Miscellaneous_3")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_3")]
		public string VendorChargeMiscellaneous3 {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Charge_Miscellaneous_4")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_4")]
		public string VendorChargeMiscellaneous4 {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Charge_Miscellaneous_5")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_5")]
		public string VendorChargeMiscellaneous5 {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Charge_Miscellaneous_6")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_6")]
		public string VendorChargeMiscellaneous6 {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Charge_Miscellaneous_7")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_7")]
		public string VendorChargeMiscellaneous7 {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Charge_Miscellaneous_8")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_8")]
		public string VendorChargeMiscellaneous8 {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Charge_Miscellaneous_9")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_9")]
		public string VendorChargeMiscellaneous9 {get;set;}
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Charge_Miscellaneous_10")]
		[Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_10")]
		public string VendorChargeMiscellaneous10 {get;set;}

        /// <summary>
        /// MemberwiseClone gives a shallow copy. Every property is a value type, a nullable or a
        /// string, so the copy and the original never share mutable state.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares no members; all querying comes from CommonQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
        

    }

}
