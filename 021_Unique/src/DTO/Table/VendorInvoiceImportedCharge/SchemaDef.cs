using System;
using System.Data.SqlClient;
using Unique.CoreBase.SQL;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.VendorInvoiceImportedCharge
{
    /// <summary>
    /// The Fd constants are kept separately from the SchemaName methods and the DTOBasic
    /// attributes. A rename must be applied in all three places and in Compare.IsMatch.
    /// </summary>
    public class SchemaDef
    {
        #region Schema Definition

        public const string TableOrViewName = "VendorInvoiceImportedCharge";
        public const string FdGUID = "GUID";
		public const string FdVendorImportFileGUID = "VendorImportFileGUID";
		public const string FdBillingRunGUID = "BillingRunGUID";
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdItemType = "Item_Type";
		public const string FdCommercialNumber = "Commercial_Number";
		public const string FdCallType = "Call_Type";
		public const string FdCost = "Cost";
		public const string FdForeignCurrencyCost = "Foreign_Currency_Cost";
		public const string FdTariff = "Tariff";
		public const string FdChargeDateandTime = "Charge_Date_and_Time";
		/// <summary>
		/// This name has no underscores, unlike the other multi-word columns.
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
    /// Two sets of attributes name the same table and columns: TableOrViewAttribute and
    /// ColumnAttribute, and NPoco's TableName and Column. Both must use the same strings. With
    /// ExplicitColumns, a property without Column is not mapped. GUID is the primary key.
    /// </summary>
    [Serializable]
	[TableOrViewAttribute("VendorInvoiceImportedCharge")]
	[TableName("VendorInvoiceImportedCharge")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// GUID cannot be null. A new instance holds Guid.Empty until the GUID is set.
		/// </summary>
		[PrimaryKeyAttribute]
        [ColumnAttribute("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }
		
		/// <summary>
		/// VendorImportFileGUID cannot be null, so every row carries a file reference. An unset
		/// value is Guid.Empty, not null.
		/// </summary>
		[ColumnAttribute("VendorImportFileGUID")]
        [Column("VendorImportFileGUID")]
        public Guid VendorImportFileGUID { get; set; }
		
		/// <summary>
		/// BillingRunGUID is nullable, so a row may have no billing run.
		/// </summary>
		[ColumnAttribute("BillingRunGUID")]
        [Column("BillingRunGUID")]
        public Guid? BillingRunGUID { get; set; }
		
		[ColumnAttribute("Item_Number_or_Name")]
        [Column("Item_Number_or_Name")]
        public String ItemNumberorName { get; set; }
		
		/// <summary>
		/// ItemType fits a byte, 0 to 255, or null.
		/// </summary>
		[ColumnAttribute("Item_Type")]
        [Column("Item_Type")]
        public Byte? ItemType { get; set; }
		
		[ColumnAttribute("Commercial_Number")]
        [Column("Commercial_Number")]
        public String CommercialNumber { get; set; }
		
		[ColumnAttribute("Call_Type")]
        [Column("Call_Type")]
        public String CallType { get; set; }
		
		/// <summary>
		/// Cost cannot be null and defaults to 0. ForeignCurrencyCost, below, is nullable.
		/// </summary>
		[ColumnAttribute("Cost")]
        [Column("Cost")]
        public Decimal Cost { get; set; }
		
		[ColumnAttribute("Foreign_Currency_Cost")]
        [Column("Foreign_Currency_Cost")]
        public Decimal? ForeignCurrencyCost { get; set; }
		
		[ColumnAttribute("Tariff")]
        [Column("Tariff")]
        public String Tariff { get; set; }
		
		[ColumnAttribute("Charge_Date_and_Time")]
        [Column("Charge_Date_and_Time")]
        public DateTime? ChargeDateandTime { get; set; }
		
		/// <summary>
		/// ChargeType cannot be null and defaults to 0, so an unset value cannot be told apart from
		/// an explicit 0.
		/// </summary>
		[ColumnAttribute("ChargeType")]
        [Column("ChargeType")]
        public Byte ChargeType { get; set; }
		
		[ColumnAttribute("Order_Number")]
        [Column("Order_Number")]
        public String OrderNumber { get; set; }
		
		[ColumnAttribute("Equipment_Name")]
        [Column("Equipment_Name")]
        public String EquipmentName { get; set; }
		
		[ColumnAttribute("Vendor_Equipment_Name")]
        [Column("Vendor_Equipment_Name")]
        public String VendorEquipmentName { get; set; }
		
		/// <summary>
		/// Quantity is a nullable decimal, so it can hold fractional amounts.
		/// </summary>
		[ColumnAttribute("Quantity")]
        [Column("Quantity")]
        public Decimal? Quantity { get; set; }
		
		[ColumnAttribute("SiteGUID")]
        [Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }
		
		[ColumnAttribute("SubscriberGUID")]
        [Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }
		
		[ColumnAttribute("OrganizationGUID")]
        [Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }
		
		[ColumnAttribute("CustomerCodeGUID")]
        [Column("CustomerCodeGUID")]
        public Guid? CustomerCodeGUID { get; set; }
		
		[ColumnAttribute("BillingAccountGUID")]
        [Column("BillingAccountGUID")]
        public Guid? BillingAccountGUID { get; set; }
		
		[ColumnAttribute("BillingFundedProgramGUID")]
        [Column("BillingFundedProgramGUID")]
        public Guid? BillingFundedProgramGUID { get; set; }
		
		[ColumnAttribute("FundedAccountAssocGUID")]
        [Column("FundedAccountAssocGUID")]
        public Guid? FundedAccountAssocGUID { get; set; }
		
		[ColumnAttribute("CurrencyExchangeRateDetailGUID")]
        [Column("CurrencyExchangeRateDetailGUID")]
        public Guid? CurrencyExchangeRateDetailGUID { get; set; }
		
		[ColumnAttribute("Vendor_Charge_Miscellaneous_1")]
        [Column("Vendor_Charge_Miscellaneous_1")]
        public String VendorChargeMiscellaneous1 { get; set; }
		
		[ColumnAttribute("Vendor_Charge_Miscellaneous_2")]
        [Column("Vendor_Charge_Miscellaneous_2")]
        public String VendorChargeMiscellaneous2 { get; set; }
		
		[ColumnAttribute("Vendor_Charge_Miscellaneous_3")]
        [Column("Vendor_Charge_Miscellaneous_3")]
        public String VendorChargeMiscellaneous3 { get; set; }
		
		[ColumnAttribute("Vendor_Charge_Miscellaneous_4")]
        [Column("Vendor_Charge_Miscellaneous_4")]
        public String VendorChargeMiscellaneous4 { get; set; }
		
		[ColumnAttribute("Vendor_Charge_Miscellaneous_5")]
        [Column("Vendor_Charge_Miscellaneous_5")]
        public String VendorChargeMiscellaneous5 { get; set; }
		
		[ColumnAttribute("Vendor_Charge_Miscellaneous_6")]
        [Column("Vendor_Charge_Miscellaneous_6")]
        public String VendorChargeMiscellaneous6 { get; set; }
		
		[ColumnAttribute("Vendor_Charge_Miscellaneous_7")]
        [Column("Vendor_Charge_Miscellaneous_7")]
        public String VendorChargeMiscellaneous7 { get; set; }
		
		[ColumnAttribute("Vendor_Charge_Miscellaneous_8")]
        [Column("Vendor_Charge_Miscellaneous_8")]
        public String VendorChargeMiscellaneous8 { get; set; }
		
		[ColumnAttribute("Vendor_Charge_Miscellaneous_9")]
        [Column("Vendor_Charge_Miscellaneous_9")]
        public String VendorChargeMiscellaneous9 { get; set; }
		
		[ColumnAttribute("Vendor_Charge_Miscellaneous_10")]
        [Column("Vendor_Charge_Miscellaneous_10")]
        public String VendorChargeMiscellaneous10 { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Strings are shared, and all other fields are value
        /// types, so they are copied.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }
}
