/*
 * Maps one row of the BillingPeriodImportedCharges table to the class DTOBasic, compares two rows
 * field by field, and exposes a query helper for the table. Every column appears twice in
 * attributes, once for the reflection layer and once for NPoco, so both layers read and write the
 * same property. Compare.IsMatch checks every property in turn and stops at the first difference,
 * which lets callers tell whether a row changed. DTOBasic.Copy gives a separate instance that can
 * be edited and then checked against the original with IsMatch. Query.GetHelper returns a fresh
 * typed query object that pairs the DTO with SchemaName.
 */
using System;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.BillingPeriodImportedCharges
{
	// -- Main --

    [Serializable, TableOrView("BillingPeriodImportedCharges"), TableName("BillingPeriodImportedCharges"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
	{
        /// <summary>
        /// Both Column attributes on each property name the same column. Because the class is
        /// marked ExplicitColumns, NPoco maps only properties that carry NPoco.Column, so a new
        /// property without it is neither loaded nor saved. Renaming a column means changing both
        /// strings on that property.
        /// </summary>
        [DTOReflection.Column("GUID")]
        [NPoco.Column("GUID")] public Guid GUID { get; set; }

        [DTOReflection.Column("BillingRunGUID")]
        [NPoco.Column("BillingRunGUID")] public Guid BillingRunGUID { get; set; }

        [DTOReflection.Column("Item_Number_or_Name")]
        [NPoco.Column("Item_Number_or_Name")] public string ItemNumberorName { get; set; }

        /// <summary>
        /// ItemType is nullable while ChargeType below is not. A new DTOBasic therefore starts with
        /// ItemType null but ChargeType 0, and 0 cannot be told apart from a value that was set on
        /// purpose.
        /// </summary>
        [DTOReflection.Column("Item_Type")]
        [NPoco.Column("Item_Type")] public byte? ItemType { get; set; }

        [DTOReflection.Column("Commercial_Number")]
        [NPoco.Column("Commercial_Number")] public string CommercialNumber { get; set; }

        [DTOReflection.Column("Call_Type")]
        [NPoco.Column("Call_Type")] public string CallType { get; set; }

        /// <summary>
        /// Cost is a non-nullable decimal and starts at 0m, while ForeignCurrencyCost is nullable,
        /// so only the foreign cost can say "no value".
        /// </summary>
        [DTOReflection.Column("Cost")]
        [NPoco.Column("Cost")] public decimal Cost { get; set; }

        [DTOReflection.Column("Foreign_Currency_Cost")]
        [NPoco.Column("Foreign_Currency_Cost")] public decimal? ForeignCurrencyCost { get; set; }

        [DTOReflection.Column("Tariff")]
        [NPoco.Column("Tariff")] public string Tariff { get; set; }

        /// <summary>
        /// ChargeDateandTime is nullable, but InvoiceDate below is not. An unset InvoiceDate holds
        /// DateTime.MinValue rather than null.
        /// </summary>
        [DTOReflection.Column("Charge_Date_and_Time")]
        [NPoco.Column("Charge_Date_and_Time")] public DateTime? ChargeDateandTime { get; set; }

        [DTOReflection.Column("ChargeType")]
        [NPoco.Column("ChargeType")] public byte ChargeType { get; set; }

        [DTOReflection.Column("Site")]
        [NPoco.Column("Site")] public string Site { get; set; }

        [DTOReflection.Column("Account_Number")]
        [NPoco.Column("Account_Number")] public string AccountNumber { get; set; }

        [DTOReflection.Column("Customer_Code")]
        [NPoco.Column("Customer_Code")] public string CustomerCode { get; set; }

        [DTOReflection.Column("Funded_Program")]
        [NPoco.Column("Funded_Program")] public string FundedProgram { get; set; }

        [DTOReflection.Column("Organization_Name")]
        [NPoco.Column("Organization_Name")] public string OrganizationName { get; set; }

        [DTOReflection.Column("Organization_Path")]
        [NPoco.Column("Organization_Path")] public string OrganizationPath { get; set; }

        [DTOReflection.Column("Subscriber_Name")]
        [NPoco.Column("Subscriber_Name")] public string SubscriberName { get; set; }

        [DTOReflection.Column("Vendor_Name")]
        [NPoco.Column("Vendor_Name")] public string VendorName { get; set; }

        [DTOReflection.Column("Invoice_Number")]
        [NPoco.Column("Invoice_Number")] public string InvoiceNumber { get; set; }

        [DTOReflection.Column("Invoice_Date")]
        [NPoco.Column("Invoice_Date")] public DateTime InvoiceDate { get; set; }

        [DTOReflection.Column("Customer_Number")]
        [NPoco.Column("Customer_Number")] public string CustomerNumber { get; set; }

        [DTOReflection.Column("Exchange_Rate_Type")]
        [NPoco.Column("Exchange_Rate_Type")] public string ExchangeRateType { get; set; }

        [DTOReflection.Column("Billing_Currency")]
        [NPoco.Column("Billing_Currency")] public string BillingCurrency { get; set; }

        [DTOReflection.Column("Exchange_Rate")]
        [NPoco.Column("Exchange_Rate")] public decimal? ExchangeRate { get; set; }

        [DTOReflection.Column("Order_Number")]
        [NPoco.Column("Order_Number")] public string OrderNumber { get; set; }

        [DTOReflection.Column("Equipment_Name")]
        [NPoco.Column("Equipment_Name")] public string EquipmentName { get; set; }

        [DTOReflection.Column("Vendor_Equipment_Name")]
        [NPoco.Column("Vendor_Equipment_Name")] public string VendorEquipmentName { get; set; }

        [DTOReflection.Column("Quantity")]
        [NPoco.Column("Quantity")] public decimal? Quantity { get; set; }

        /// <summary>
        /// IsMissionFunded is a plain bool, so an unset row reads as false and not as unknown.
        /// </summary>
        [DTOReflection.Column("Is_Mission_Funded")]
        [NPoco.Column("Is_Mission_Funded")] public bool IsMissionFunded { get; set; }

        [DTOReflection.Column("Type_of_Service_ID")]
        [NPoco.Column("Type_of_Service_ID")] public string TypeofServiceID { get; set; }

        /// <summary>
        /// VendorInvoiceGUID, OriginalCallChargeGUID and VendorImportFileGUID are non-nullable and
        /// default to Guid.Empty. Most of the other reference GUIDs in this class are nullable and
        /// default to null, so code that tests for "not set" must use the check that matches each
        /// property.
        /// </summary>
        [DTOReflection.Column("VendorInvoiceGUID")]
        [NPoco.Column("VendorInvoiceGUID")] public Guid VendorInvoiceGUID { get; set; }

        [DTOReflection.Column("TypeOfServiceGUID")]
        [NPoco.Column("TypeOfServiceGUID")] public Guid? TypeOfServiceGUID { get; set; }

        [DTOReflection.Column("VendorGUID")]
        [NPoco.Column("VendorGUID")] public Guid? VendorGUID { get; set; }

        [DTOReflection.Column("OriginalCallChargeGUID")]
        [NPoco.Column("OriginalCallChargeGUID")] public Guid OriginalCallChargeGUID { get; set; }

        [DTOReflection.Column("BillingAccountGUID")]
        [NPoco.Column("BillingAccountGUID")] public Guid? BillingAccountGUID { get; set; }

        [DTOReflection.Column("FundedAccountAssocGUID")]
        [NPoco.Column("FundedAccountAssocGUID")] public Guid? FundedAccountAssocGUID { get; set; }

        [DTOReflection.Column("OrganizationGUID")]
        [NPoco.Column("OrganizationGUID")] public Guid? OrganizationGUID { get; set; }

        [DTOReflection.Column("SiteGUID")]
        [NPoco.Column("SiteGUID")] public Guid? SiteGUID { get; set; }

        [DTOReflection.Column("SubscriberGUID")]
        [NPoco.Column("SubscriberGUID")] public Guid? SubscriberGUID { get; set; }

        [DTOReflection.Column("VendorImportFileGUID")]
        [NPoco.Column("VendorImportFileGUID")] public Guid VendorImportFileGUID { get; set; }

        [DTOReflection.Column("CustomerCodeGUID")]
        [NPoco.Column("CustomerCodeGUID")] public Guid? CustomerCodeGUID { get; set; }

        [DTOReflection.Column("RebilledBillingRunGUID")]
        [NPoco.Column("RebilledBillingRunGUID")] public Guid? RebilledBillingRunGUID { get; set; }

        [DTOReflection.Column("BillingFundedProgramGUID")]
        [NPoco.Column("BillingFundedProgramGUID")] public Guid? BillingFundedProgramGUID { get; set; }

        [DTOReflection.Column("CurrencyExchangeRateDetailGUID")]
        [NPoco.Column("CurrencyExchangeRateDetailGUID")] public Guid? CurrencyExchangeRateDetailGUID { get; set; }

        [DTOReflection.Column("ExchangeRateTypeGUID")]
        [NPoco.Column("ExchangeRateTypeGUID")] public Guid? ExchangeRateTypeGUID { get; set; }

        [DTOReflection.Column("CurrencyExchangeRateMainGUID")]
        [NPoco.Column("CurrencyExchangeRateMainGUID")] public Guid? CurrencyExchangeRateMainGUID { get; set; }

        /// <summary>
        /// BillingActionType is a non-nullable byte that holds a raw code. No enum is applied here,
        /// so the number is stored and compared exactly as given.
        /// </summary>
        [DTOReflection.Column("BillingActionType")]
        [NPoco.Column("BillingActionType")] public byte BillingActionType { get; set; }

        /// <summary>
        /// The ten Vendor_Charge_Miscellaneous columns are plain strings, and IsMatch compares each
        /// one separately, so moving a value between two of them counts as a difference.
        /// </summary>
        [DTOReflection.Column("Vendor_Charge_Miscellaneous_1")]
        [NPoco.Column("Vendor_Charge_Miscellaneous_1")] public string VendorChargeMiscellaneous1 { get; set; }

        [DTOReflection.Column("Vendor_Charge_Miscellaneous_2")]
        [NPoco.Column("Vendor_Charge_Miscellaneous_2")] public string VendorChargeMiscellaneous2 { get; set; }

        [DTOReflection.Column("Vendor_Charge_Miscellaneous_3")]
        [NPoco.Column("Vendor_Charge_Miscellaneous_3")] public string VendorChargeMiscellaneous3 { get; set; }

        [DTOReflection.Column("Vendor_Charge_Miscellaneous_4")]
        [NPoco.Column("Vendor_Charge_Miscellaneous_4")] public string VendorChargeMiscellaneous4 { get; set; }

        [DTOReflection.Column("Vendor_Charge_Miscellaneous_5")]
        [NPoco.Column("Vendor_Charge_Miscellaneous_5")] public string VendorChargeMiscellaneous5 { get; set; }

        [DTOReflection.Column("Vendor_Charge_Miscellaneous_6")]
        [NPoco.Column("Vendor_Charge_Miscellaneous_6")] public string VendorChargeMiscellaneous6 { get; set; }

        [DTOReflection.Column("Vendor_Charge_Miscellaneous_7")]
        [NPoco.Column("Vendor_Charge_Miscellaneous_7")] public string VendorChargeMiscellaneous7 { get; set; }

        [DTOReflection.Column("Vendor_Charge_Miscellaneous_8")]
        [NPoco.Column("Vendor_Charge_Miscellaneous_8")] public string VendorChargeMiscellaneous8 { get; set; }

        [DTOReflection.Column("Vendor_Charge_Miscellaneous_9")]
        [NPoco.Column("Vendor_Charge_Miscellaneous_9")] public string VendorChargeMiscellaneous9 { get; set; }

        [DTOReflection.Column("Vendor_Charge_Miscellaneous_10")]
        [NPoco.Column("Vendor_Charge_Miscellaneous_10")] public string VendorChargeMiscellaneous10 { get; set; }

        [DTOReflection.Column("Transaction_Number")]
        [NPoco.Column("Transaction_Number")] public int? TransactionNumber { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is a value type, a nullable
		/// value type or an immutable string, so changing the copy never affects the original.
		/// Adding a mutable reference-type property would end that independence. The as cast cannot
		/// yield null, because the clone has the same runtime type as this instance.
		/// </summary>
		public DTOBasic Copy()
		{
			return( MemberwiseClone() as DTOBasic );
		}
	}

	public class Compare
	{


		/// <summary>
		/// Compares the two rows property by property in declaration order and returns false at the
		/// first mismatch. Strings compare by ordinal value, and a null string equals only null. A
		/// nullable property equals another only if both are null or both hold equal values.
		/// Decimals compare by value regardless of scale, so 1.0m equals 1.00m. DateTimes compare
		/// by ticks and ignore Kind. A new property is not compared unless a line is added here.
		/// </summary>
		public static bool IsMatch( DTOBasic first, DTOBasic second )
		{
 			// Both arguments are dereferenced at once, so a null first or second throws
 			// NullReferenceException rather than returning false.
 			if( first.GUID != second.GUID ) return false;
			if( first.BillingRunGUID != second.BillingRunGUID ) return false;
    	    if( first.ItemNumberorName != second.ItemNumberorName ) return false;
			if( first.ItemType != second.ItemType ) return false;
    	    if( first.CommercialNumber != second.CommercialNumber ) return false;
    	    if( first.CallType != second.CallType ) return false;
			if( first.Cost != second.Cost ) return false;
			if( first.ForeignCurrencyCost != second.ForeignCurrencyCost ) return false;
    	    if( first.Tariff != second.Tariff ) return false;
			// A null ChargeDateandTime on one side and any value on the other counts as a
			// mismatch, so a date that was set on an empty row is detected.
			if( first.ChargeDateandTime != second.ChargeDateandTime ) return false;
			if( first.ChargeType != second.ChargeType ) return false;
    	    if( first.Site != second.Site ) return false;
    	    if( first.AccountNumber != second.AccountNumber ) return false;
    	    if( first.CustomerCode != second.CustomerCode ) return false;
    	    if( first.FundedProgram != second.FundedProgram ) return false;
    	    if( first.OrganizationName != second.OrganizationName ) return false;
    	    if( first.OrganizationPath != second.OrganizationPath ) return false;
    	    if( first.SubscriberName != second.SubscriberName ) return false;
    	    if( first.VendorName != second.VendorName ) return false;
    	    if( first.InvoiceNumber != second.InvoiceNumber ) return false;
			if( first.InvoiceDate != second.InvoiceDate ) return false;
    	    if( first.CustomerNumber != second.CustomerNumber ) return false;
    	    if( first.ExchangeRateType != second.ExchangeRateType ) return false;
    	    if( first.BillingCurrency != second.BillingCurrency ) return false;
			// ExchangeRate and Quantity are checked exactly, with no tolerance, so any difference
			// in value, however small, counts as a change.
			if( first.ExchangeRate != second.ExchangeRate ) return false;
    	    if( first.OrderNumber != second.OrderNumber ) return false;
    	    if( first.EquipmentName != second.EquipmentName ) return false;
    	    if( first.VendorEquipmentName != second.VendorEquipmentName ) return false;
			if( first.Quantity != second.Quantity ) return false;
			if( first.IsMissionFunded != second.IsMissionFunded ) return false;
    	    if( first.TypeofServiceID != second.TypeofServiceID ) return false;
			if( first.VendorInvoiceGUID != second.VendorInvoiceGUID ) return false;
			if( first.TypeOfServiceGUID != second.TypeOfServiceGUID ) return false;
			if( first.VendorGUID != second.VendorGUID ) return false;
			if( first.OriginalCallChargeGUID != second.OriginalCallChargeGUID ) return false;
			if( first.BillingAccountGUID != second.BillingAccountGUID ) return false;
			if( first.FundedAccountAssocGUID != second.FundedAccountAssocGUID ) return false;
			if( first.OrganizationGUID != second.OrganizationGUID ) return false;
			if( first.SiteGUID != second.SiteGUID ) return false;
			if( first.SubscriberGUID != second.SubscriberGUID ) return false;
			if( first.VendorImportFileGUID != second.VendorImportFileGUID ) return false;
			if( first.CustomerCodeGUID != second.CustomerCodeGUID ) return false;
			if( first.RebilledBillingRunGUID != second.RebilledBillingRunGUID ) return false;
			if( first.BillingFundedProgramGUID != second.BillingFundedProgramGUID ) return false;
			if( first.CurrencyExchangeRateDetailGUID != second.CurrencyExchangeRateDetailGUID ) return false;
			if( first.ExchangeRateTypeGUID != second.ExchangeRateTypeGUID ) return false;
			if( first.CurrencyExchangeRateMainGUID != second.CurrencyExchangeRateMainGUID ) return false;
			if( first.BillingActionType != second.BillingActionType ) return false;
    	    if( first.VendorChargeMiscellaneous1 != second.VendorChargeMiscellaneous1 ) return false;
    	    if( first.VendorChargeMiscellaneous2 != second.VendorChargeMiscellaneous2 ) return false;
    	    if( first.VendorChargeMiscellaneous3 != second.VendorChargeMiscellaneous3 ) return false;
    	    if( first.VendorChargeMiscellaneous4 != second.VendorChargeMiscellaneous4 ) return false;
    	    if( first.VendorChargeMiscellaneous5 != second.VendorChargeMiscellaneous5 ) return false;
    	    if( first.VendorChargeMiscellaneous6 != second.VendorChargeMiscellaneous6 ) return false;
    	    if( first.VendorChargeMiscellaneous7 != second.VendorChargeMiscellaneous7 ) return false;
    	    if( first.VendorChargeMiscellaneous8 != second.VendorChargeMiscellaneous8 ) return false;
    	    if( first.VendorChargeMiscellaneous9 != second.VendorChargeMiscellaneous9 ) return false;
    	    if( first.VendorChargeMiscellaneous10 != second.VendorChargeMiscellaneous10 ) return false;
			if( first.TransactionNumber != second.TransactionNumber ) return false;
			// This is reached only when every property listed above is equal.
			return( true );
		}
	}

    /// <summary>
    /// Gets the shared table query behaviour from CommonTableQuery with DTOBasic as the row type.
    /// The class only adds the factory below.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
    	/// <summary>
    	/// Creates a new InstanceTableQuery on every call and does not cache it, so state held by
    	/// one helper is never shared with another caller.
    	/// </summary>
    	public static InstanceTableQuery< DTOBasic, SchemaName > GetHelper()
    	{
    	    return( new InstanceTableQuery< DTOBasic, SchemaName >() ); 
    	}
    }
}
