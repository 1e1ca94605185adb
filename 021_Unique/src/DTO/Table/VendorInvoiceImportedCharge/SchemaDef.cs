/*
 * Defines how the VendorInvoiceImportedCharge table maps into code. SchemaDef lists each column
 * name as a compile-time constant. DTOBasic holds one row and ties every property to its column
 * through two parallel attribute sets, one from the NPoco namespace and one from the reflection
 * utilities. The same column strings are repeated in SchemaName, and Compare repeats the property
 * list. Adding or renaming a column therefore means updating the constant, both attributes on the
 * property, the matching Fn method and the comparison. Some column names use underscores and
 * others do not, so they cannot be derived from property names.
 */
using System;
using System.Data.SqlClient;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.VendorInvoiceImportedCharge
{
    /// <summary>
    /// Constants usable wherever a compile-time string is required, such as attribute arguments or
    /// switch cases. Each value is the exact database column name, not the property name.
    /// </summary>
    public class SchemaDef
    {
        #region Schema Definition

        public const string TableOrViewName = "VendorInvoiceImportedCharge";
        public const string FdGUID = "GUID";
		public const string FdVendorImportFileGUID = "VendorImportFileGUID";
		public const string FdBillingRunGUID = "BillingRunGUID";
		/// <summary>
		/// Property ItemNumberorName maps to Item_Number_or_Name; the underscores exist only in the
		/// column name.
		/// </summary>
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdItemType = "Item_Type";
		public const string FdCommercialNumber = "Commercial_Number";
		public const string FdCallType = "Call_Type";
		public const string FdCost = "Cost";
		public const string FdForeignCurrencyCost = "Foreign_Currency_Cost";
		public const string FdTariff = "Tariff";
		public const string FdChargeDateandTime = "Charge_Date_and_Time";
		/// <summary>
		/// Unlike most of its neighbours, this column has no underscore: ChargeType, not
		/// Charge_Type.
		/// </summary>
		public const string FdChargeType = "ChargeType";
		public const string FdOrderNumber = "Order_Number";
		public const string FdEquipmentName = "Equipment_Name";
		public const string FdVendorEquipmentName = "Vendor_Equipment_Name";
		public const string FdQuantity = "Quantity";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdBillingFundedProgramGUID = "BillingFundedProgramGUID";
		public const string FdFundedAccountAssocGUID = "FundedAccountAssocGUID";
		public const string FdCurrencyExchangeRateDetailGUID = "CurrencyExchangeRateDetailGUID";
		public const string FdVendorChargeMiscellaneous1 = "Vendor_Charge_Miscellaneous_1";
		public const string FdVendorChargeMiscellaneous2 = "Vendor_Charge_Miscellaneous_2";
		public const string FdVendorChargeMiscellaneous3 = "Vendor_Charge_Miscellaneous_3";
		public const string FdVendorChargeMiscellaneous4 = "Vendor_Charge_Miscellaneous_4";
		public const string FdVendorChargeMiscellaneous5 = "Vendor_Charge_Miscellaneous_5";
		public const string FdVendorChargeMiscellaneous6 = "Vendor_Charge_Miscellaneous_6";
		public const string FdVendorChargeMiscellaneous7 = "Vendor_Charge_Miscellaneous_7";
		public const string FdVendorChargeMiscellaneous8 = "Vendor_Charge_Miscellaneous_8";
		public const string FdVendorChargeMiscellaneous9 = "Vendor_Charge_Miscellaneous_9";
		public const string FdVendorChargeMiscellaneous10 = "Vendor_Charge_Miscellaneous_10";


        #endregion
        
	}
    
    /// <summary>
    /// One row of the table. ExplicitColumns, by NPoco convention, limits mapping to properties
    /// that carry its Column attribute, so a property without one is skipped by that mapper. The
    /// primary key is declared twice, at class level for NPoco and on the GUID property for the
    /// reflection utilities, and both must name the same column.
    /// </summary>
    [Serializable]
	[TableOrViewAttribute("VendorInvoiceImportedCharge")]
	[TableName("VendorInvoiceImportedCharge")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Non-nullable Guid, so a freshly constructed instance holds Guid.Empty until assigned.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
		
		/// <summary>
		/// This link to the import file is non-nullable. BillingRunGUID and the other GUID links
		/// below are Guid? and may be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("VendorImportFileGUID")]
        [Unique.Lib.NPoco.Column("VendorImportFileGUID")]
        public Guid VendorImportFileGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]
        [Unique.Lib.NPoco.Column("BillingRunGUID")]
        public Guid? BillingRunGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
        public String ItemNumberorName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Item_Type")]
        [Unique.Lib.NPoco.Column("Item_Type")]
        public Byte? ItemType { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Commercial_Number")]
        [Unique.Lib.NPoco.Column("Commercial_Number")]
        public String CommercialNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Call_Type")]
        [Unique.Lib.NPoco.Column("Call_Type")]
        public String CallType { get; set; }
		
		/// <summary>
		/// Cost and ChargeType are the only non-nullable numeric fields, so a new instance starts
		/// them at 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Cost")]
        [Unique.Lib.NPoco.Column("Cost")]
        public Decimal Cost { get; set; }
		
		/// <summary>
		/// Nullable, so a row with no foreign amount keeps null rather than 0.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Foreign_Currency_Cost")]
        [Unique.Lib.NPoco.Column("Foreign_Currency_Cost")]
        public Decimal? ForeignCurrencyCost { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Tariff")]
        [Unique.Lib.NPoco.Column("Tariff")]
        public String Tariff { get; set; }
		
		/// <summary>
		/// DateTime? keeps a missing charge time as null instead of DateTime.MinValue.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Charge_Date_and_Time")]
        [Unique.Lib.NPoco.Column("Charge_Date_and_Time")]
        public DateTime? ChargeDateandTime { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("ChargeType")]
        [Unique.Lib.NPoco.Column("ChargeType")]
        public Byte ChargeType { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Order_Number")]
        [Unique.Lib.NPoco.Column("Order_Number")]
        public String OrderNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Equipment_Name")]
        [Unique.Lib.NPoco.Column("Equipment_Name")]
        public String EquipmentName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Equipment_Name")]
        [Unique.Lib.NPoco.Column("Vendor_Equipment_Name")]
        public String VendorEquipmentName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Quantity")]
        [Unique.Lib.NPoco.Column("Quantity")]
        public Decimal? Quantity { get; set; }
		
		/// <summary>
		/// Eight optional GUID links follow, from SiteGUID to CurrencyExchangeRateDetailGUID, all
		/// nullable.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        public Guid? CustomerCodeGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public Guid? BillingAccountGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("BillingFundedProgramGUID")]
        [Unique.Lib.NPoco.Column("BillingFundedProgramGUID")]
        public Guid? BillingFundedProgramGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("FundedAccountAssocGUID")]
        [Unique.Lib.NPoco.Column("FundedAccountAssocGUID")]
        public Guid? FundedAccountAssocGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("CurrencyExchangeRateDetailGUID")]
        [Unique.Lib.NPoco.Column("CurrencyExchangeRateDetailGUID")]
        public Guid? CurrencyExchangeRateDetailGUID { get; set; }
		
		/// <summary>
		/// Ten free-form string columns numbered 1 to 10; each one has its own constant, attribute
		/// pair and Fn method.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_1")]
        [Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_1")]
        public String VendorChargeMiscellaneous1 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_2")]
        [Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_2")]
        public String VendorChargeMiscellaneous2 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_3")]
        [Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_3")]
        public String VendorChargeMiscellaneous3 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_4")]
        [Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_4")]
        public String VendorChargeMiscellaneous4 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_5")]
        [Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_5")]
        public String VendorChargeMiscellaneous5 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_6")]
        [Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_6")]
        public String VendorChargeMiscellaneous6 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_7")]
        [Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_7")]
        public String VendorChargeMiscellaneous7 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_8")]
        [Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_8")]
        public String VendorChargeMiscellaneous8 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_9")]
        [Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_9")]
        public String VendorChargeMiscellaneous9 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Vendor_Charge_Miscellaneous_10")]
        [Unique.Lib.NPoco.Column("Vendor_Charge_Miscellaneous_10")]
        public String VendorChargeMiscellaneous10 { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone. Every property is a value type, a nullable value type
        /// or an immutable string, so changing the copy never alters the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }
}
