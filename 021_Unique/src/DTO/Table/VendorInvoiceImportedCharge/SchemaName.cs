/*
 * Returns the column names of the VendorInvoiceImportedCharge table as strings, either bare or
 * prefixed with the table name. Each Fn method holds its column literal and, when includeTableName
 * is true, prepends "VendorInvoiceImportedCharge." to give a qualified name. The class also
 * implements IVendorChargeSchemaBase. Its three members forward to this table's own methods, so
 * code written against the interface reaches the matching columns here. The literals must stay
 * equal to the SchemaDef constants and to the attributes on DTOBasic.
 */
using System.Data.SqlClient;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.VendorInvoiceImportedCharge
{
    /// <summary>
    /// Instances hold no fields, so any instance returns the same names.
    /// </summary>
    public class SchemaName : IVendorChargeSchemaBase
    {
        #region IVendorChargeSchemaBase Implementations

        /// <summary>
        /// The interface's Extension name resolves to the Item_Number_or_Name column;
        /// FnExtension(true) returns "VendorInvoiceImportedCharge.Item_Number_or_Name".
        /// </summary>
        public string FnExtension(bool includeTableName = false)
        {
            return FnItemNumberorName(includeTableName);
        }

        /// <summary>
        /// Forwards to FnForeignCurrencyCost, so the interface's foreign-currency column here is
        /// Foreign_Currency_Cost.
        /// </summary>
        public string FnForeignCurrency(bool includeTableName = false)
        {
            return FnForeignCurrencyCost(includeTableName);
        }

        /// <summary>
        /// The interface calls it VendorInvoiceFileGUID, but the column here is
        /// VendorImportFileGUID. The flag is passed through, so true yields the prefixed form.
        /// </summary>
        public string FnVendorInvoiceFileGUID(bool includeTableName = false)
        {
            return FnVendorImportFileGUID(includeTableName);
        }

        #endregion

        #region Schema Name

        /// <summary>
        /// Bare table name with no schema prefix or brackets; it matches the prefix that every Fn
        /// method prepends.
        /// </summary>
        public string TableOrViewName() 
		{
            return "VendorInvoiceImportedCharge";
        }
        
		/// <summary>
		/// Example: FnGUID() gives "GUID" and FnGUID(true) gives
		/// "VendorInvoiceImportedCharge.GUID". Neither form is bracketed or quoted, so the names
		/// are used exactly as written.
		/// </summary>
		public string FnGUID(bool includeTableName = false) 
		{
            string name = "GUID";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		/// <summary>
		/// Also returned through FnVendorInvoiceFileGUID, so changing this literal changes that
		/// interface member too.
		/// </summary>
		public string FnVendorImportFileGUID(bool includeTableName = false) 
		{
            string name = "VendorImportFileGUID";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnBillingRunGUID(bool includeTableName = false) 
		{
            string name = "BillingRunGUID";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		/// <summary>
		/// Also reached through FnExtension, so changing this literal changes that interface member
		/// too.
		/// </summary>
		public string FnItemNumberorName(bool includeTableName = false) 
		{
            string name = "Item_Number_or_Name";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnItemType(bool includeTableName = false) 
		{
            string name = "Item_Type";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnCommercialNumber(bool includeTableName = false) 
		{
            string name = "Commercial_Number";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnCallType(bool includeTableName = false) 
		{
            string name = "Call_Type";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnCost(bool includeTableName = false) 
		{
            string name = "Cost";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		/// <summary>
		/// Also returned by FnForeignCurrency, which forwards the flag unchanged.
		/// </summary>
		public string FnForeignCurrencyCost(bool includeTableName = false) 
		{
            string name = "Foreign_Currency_Cost";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnTariff(bool includeTableName = false) 
		{
            string name = "Tariff";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnChargeDateandTime(bool includeTableName = false) 
		{
            string name = "Charge_Date_and_Time";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		/// <summary>
		/// No underscore in this column name, unlike most others here; the literal must match the
		/// ChargeType column attribute exactly.
		/// </summary>
		public string FnChargeType(bool includeTableName = false) 
		{
            string name = "ChargeType";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnOrderNumber(bool includeTableName = false) 
		{
            string name = "Order_Number";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnEquipmentName(bool includeTableName = false) 
		{
            string name = "Equipment_Name";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnVendorEquipmentName(bool includeTableName = false) 
		{
            string name = "Vendor_Equipment_Name";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnQuantity(bool includeTableName = false) 
		{
            string name = "Quantity";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnSiteGUID(bool includeTableName = false) 
		{
            string name = "SiteGUID";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnSubscriberGUID(bool includeTableName = false) 
		{
            string name = "SubscriberGUID";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnOrganizationGUID(bool includeTableName = false) 
		{
            string name = "OrganizationGUID";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnCustomerCodeGUID(bool includeTableName = false) 
		{
            string name = "CustomerCodeGUID";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnBillingAccountGUID(bool includeTableName = false) 
		{
            string name = "BillingAccountGUID";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnBillingFundedProgramGUID(bool includeTableName = false) 
		{
            string name = "BillingFundedProgramGUID";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnFundedAccountAssocGUID(bool includeTableName = false) 
		{
            string name = "FundedAccountAssocGUID";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnCurrencyExchangeRateDetailGUID(bool includeTableName = false) 
		{
            string name = "CurrencyExchangeRateDetailGUID";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		/// <summary>
		/// The ten miscellaneous methods differ only in the trailing number of the literal; for
		/// example, number 10 with the flag set yields
		/// "VendorInvoiceImportedCharge.Vendor_Charge_Miscellaneous_10".
		/// </summary>
		public string FnVendorChargeMiscellaneous1(bool includeTableName = false) 
		{
            string name = "Vendor_Charge_Miscellaneous_1";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnVendorChargeMiscellaneous2(bool includeTableName = false) 
		{
            string name = "Vendor_Charge_Miscellaneous_2";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnVendorChargeMiscellaneous3(bool includeTableName = false) 
		{
            string name = "Vendor_Charge_Miscellaneous_3";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnVendorChargeMiscellaneous4(bool includeTableName = false) 
		{
            string name = "Vendor_Charge_Miscellaneous_4";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnVendorChargeMiscellaneous5(bool includeTableName = false) 
		{
            string name = "Vendor_Charge_Miscellaneous_5";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnVendorChargeMiscellaneous6(bool includeTableName = false) 
		{
            string name = "Vendor_Charge_Miscellaneous_6";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnVendorChargeMiscellaneous7(bool includeTableName = false) 
		{
            string name = "Vendor_Charge_Miscellaneous_7";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnVendorChargeMiscellaneous8(bool includeTableName = false) 
		{
            string name = "Vendor_Charge_Miscellaneous_8";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnVendorChargeMiscellaneous9(bool includeTableName = false) 
		{
            string name = "Vendor_Charge_Miscellaneous_9";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
		public string FnVendorChargeMiscellaneous10(bool includeTableName = false) 
		{
            string name = "Vendor_Charge_Miscellaneous_10";
            if (includeTableName) name = "VendorInvoiceImportedCharge." + name;
            return name;
        }
        #endregion

    }
}
