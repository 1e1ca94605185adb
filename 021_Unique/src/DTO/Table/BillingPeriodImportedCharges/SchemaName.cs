/*
 * Produces the column names of the BillingPeriodImportedCharges table at run time, each one
 * optionally qualified with the table name, for any caller that needs the name as text. Every Fn
 * method follows one pattern: it starts from the bare column literal and, when includeTableName is
 * true, puts the table name and a dot in front. For example, FnCost() gives Cost and FnCost(true)
 * gives BillingPeriodImportedCharges.Cost. Three explicit interface members translate the generic
 * column names of the shared vendor-charge schema interfaces into this table's own columns by
 * calling the matching Fn method. The class has no fields, so calls can come in any order and one
 * instance can serve many callers.
 */
using System.Data.SqlClient;
using System.Xml.Serialization;
using System.Xml.XPath;
using System.Web.UI;
using System.Web.UI.WebControls;
using Unique.CAIRS.Common.Schema.Interfaces;

namespace Unique.DTO.Table.BillingPeriodImportedCharges
{
    /// <summary>
    /// The explicit members below show that IDynamicBilledVendorChargeSchemaBase includes
    /// IVendorChargeSchemaBase. Code written against those interfaces can use this table without
    /// knowing its column spellings, while code that holds a SchemaName directly sees only the
    /// public Fn methods.
    /// </summary>
    public class SchemaName : IDynamicBilledVendorChargeSchemaBase
    {
		#region " IDynamicBilledVendorChargeSchemaBase"

		/// <summary>
		/// This explicit implementation can be reached only through an IVendorChargeSchemaBase
		/// reference. The interface's extension column is stored in this table as
		/// Item_Number_or_Name, so FnExtension(true) called through the interface yields
		/// BillingPeriodImportedCharges.Item_Number_or_Name.
		/// </summary>
		string IVendorChargeSchemaBase.FnExtension(bool includeTableName)
		{
			return FnItemNumberorName(includeTableName);
		}
		/// <summary>
		/// Maps the interface's foreign currency column to Foreign_Currency_Cost. The flag is
		/// passed through unchanged, so qualification works exactly as it does in
		/// FnForeignCurrencyCost.
		/// </summary>
		string IVendorChargeSchemaBase.FnForeignCurrency(bool includeTableName)
		{
			return FnForeignCurrencyCost(includeTableName);
		}
		/// <summary>
		/// The interface's vendor invoice file column maps to VendorImportFileGUID, not to
		/// VendorInvoiceGUID, which is a separate column returned by FnVendorInvoiceGUID.
		/// Redirecting this call changes which column every interface-based caller gets.
		/// </summary>
		string IVendorChargeSchemaBase.FnVendorInvoiceFileGUID(bool includeTableName)
		{
			return FnVendorImportFileGUID(includeTableName);
		}
		#endregion //" IDynamicBilledVendorChargeSchemaBase"

		/// <summary>
		/// Returns the same text as the TableOrViewName constant in SchemaDef, but as an instance
		/// method so it can be reached through an object reference. The Fn methods do not call it;
		/// each repeats the literal itself, so a table rename has to touch every one of them as
		/// well.
		/// </summary>
		public string TableOrViewName()
        {
            return  "BillingPeriodImportedCharges";
        }
		 

        /// <summary>
        /// The default of false means a call without an argument returns the bare column, GUID;
        /// passing true returns BillingPeriodImportedCharges.GUID. As with any optional parameter,
        /// the default is fixed into each call site when the caller is compiled.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string lvFieldName = "GUID";
            // Concatenation happens only when qualification is requested. The prefix is plain text
            // with no brackets or quoting, so the result is the table name, a dot and the column
            // exactly as written.
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            // When the flag is false the literal itself is returned, so repeated calls give the
            // same interned string. Only the qualified form builds a new string on each call.
            return lvFieldName;
        }
		 

        public string FnBillingRunGUID(bool includeTableName = false)
        {
            string lvFieldName = "BillingRunGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// This method is the target of the interface member FnExtension above, so changing the
        /// literal here also changes what the interface reports for that column.
        /// </summary>
        public string FnItemNumberorName(bool includeTableName = false)
        {
            string lvFieldName = "Item_Number_or_Name";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnItemType(bool includeTableName = false)
        {
            string lvFieldName = "Item_Type";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// Every method from here on repeats the same two-branch shape, so the literal is the only
        /// line that tells one method from another.
        /// </summary>
        public string FnCommercialNumber(bool includeTableName = false)
        {
            string lvFieldName = "Commercial_Number";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnCallType(bool includeTableName = false)
        {
            string lvFieldName = "Call_Type";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// Only the name is returned; nothing about the column's type goes with it.
        /// </summary>
        public string FnCost(bool includeTableName = false)
        {
            string lvFieldName = "Cost";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// This method is the target of the interface member FnForeignCurrency. Its bare result is
        /// Foreign_Currency_Cost, which differs from the interface member's name.
        /// </summary>
        public string FnForeignCurrencyCost(bool includeTableName = false)
        {
            string lvFieldName = "Foreign_Currency_Cost";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnTariff(bool includeTableName = false)
        {
            string lvFieldName = "Tariff";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// Non-key columns like this one put an underscore between every word, short words
        /// included: Charge_Date_and_Time.
        /// </summary>
        public string FnChargeDateandTime(bool includeTableName = false)
        {
            string lvFieldName = "Charge_Date_and_Time";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// Unlike its neighbours, this column has no underscores: the bare result is ChargeType and
        /// the qualified result is BillingPeriodImportedCharges.ChargeType.
        /// </summary>
        public string FnChargeType(bool includeTableName = false)
        {
            string lvFieldName = "ChargeType";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// Site here and SiteGUID further down are separate columns, one with the plain name and
        /// one with the GUID suffix and no separator.
        /// </summary>
        public string FnSite(bool includeTableName = false)
        {
            string lvFieldName = "Site";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnAccountNumber(bool includeTableName = false)
        {
            string lvFieldName = "Account_Number";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// FnCustomerCode returns Customer_Code, while FnCustomerCodeGUID further down returns
        /// CustomerCodeGUID. These are separate columns, one spelled with underscores and one
        /// without.
        /// </summary>
        public string FnCustomerCode(bool includeTableName = false)
        {
            string lvFieldName = "Customer_Code";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnFundedProgram(bool includeTableName = false)
        {
            string lvFieldName = "Funded_Program";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnOrganizationName(bool includeTableName = false)
        {
            string lvFieldName = "Organization_Name";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnOrganizationPath(bool includeTableName = false)
        {
            string lvFieldName = "Organization_Path";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnSubscriberName(bool includeTableName = false)
        {
            string lvFieldName = "Subscriber_Name";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnVendorName(bool includeTableName = false)
        {
            string lvFieldName = "Vendor_Name";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// Invoice_Number here and VendorInvoiceGUID further down are separate columns, and the
        /// choice of method is the only thing that picks between them.
        /// </summary>
        public string FnInvoiceNumber(bool includeTableName = false)
        {
            string lvFieldName = "Invoice_Number";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnInvoiceDate(bool includeTableName = false)
        {
            string lvFieldName = "Invoice_Date";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnCustomerNumber(bool includeTableName = false)
        {
            string lvFieldName = "Customer_Number";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// Exchange_Rate_Type here and ExchangeRateTypeGUID further down are separate columns,
        /// spelled with and without underscores. Calling the wrong method gives the other column's
        /// name without any error, because no method checks its result against the table.
        /// </summary>
        public string FnExchangeRateType(bool includeTableName = false)
        {
            string lvFieldName = "Exchange_Rate_Type";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnBillingCurrency(bool includeTableName = false)
        {
            string lvFieldName = "Billing_Currency";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// Exchange_Rate sits next to Exchange_Rate_Type above it; FnExchangeRate(true) gives
        /// BillingPeriodImportedCharges.Exchange_Rate.
        /// </summary>
        public string FnExchangeRate(bool includeTableName = false)
        {
            string lvFieldName = "Exchange_Rate";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnOrderNumber(bool includeTableName = false)
        {
            string lvFieldName = "Order_Number";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnEquipmentName(bool includeTableName = false)
        {
            string lvFieldName = "Equipment_Name";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnVendorEquipmentName(bool includeTableName = false)
        {
            string lvFieldName = "Vendor_Equipment_Name";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// Quantity is a single word, so the bare and qualified forms differ only by the prefix:
        /// Quantity versus BillingPeriodImportedCharges.Quantity.
        /// </summary>
        public string FnQuantity(bool includeTableName = false)
        {
            string lvFieldName = "Quantity";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// Returns Is_Mission_Funded, the only column here whose name begins with Is_. The method
        /// gives just the name and nothing about the values stored in it.
        /// </summary>
        public string FnIsMissionFunded(bool includeTableName = false)
        {
            string lvFieldName = "Is_Mission_Funded";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// Case and spelling differ from FnTypeOfServiceGUID further down: this method returns
        /// Type_of_Service_ID and that one returns TypeOfServiceGUID, and they name separate
        /// columns.
        /// </summary>
        public string FnTypeofServiceID(bool includeTableName = false)
        {
            string lvFieldName = "Type_of_Service_ID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// This column is not the one behind the interface member FnVendorInvoiceFileGUID, which
        /// resolves through FnVendorImportFileGUID instead.
        /// </summary>
        public string FnVendorInvoiceGUID(bool includeTableName = false)
        {
            string lvFieldName = "VendorInvoiceGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnTypeOfServiceGUID(bool includeTableName = false)
        {
            string lvFieldName = "TypeOfServiceGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// VendorGUID here and Vendor_Name earlier are separate columns. Like the other key
        /// columns, the GUID name has no underscores.
        /// </summary>
        public string FnVendorGUID(bool includeTableName = false)
        {
            string lvFieldName = "VendorGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnOriginalCallChargeGUID(bool includeTableName = false)
        {
            string lvFieldName = "OriginalCallChargeGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// The qualified form is BillingPeriodImportedCharges.BillingAccountGUID. Account_Number,
        /// returned by FnAccountNumber, is a separate column.
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string lvFieldName = "BillingAccountGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnFundedAccountAssocGUID(bool includeTableName = false)
        {
            string lvFieldName = "FundedAccountAssocGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string lvFieldName = "OrganizationGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnSiteGUID(bool includeTableName = false)
        {
            string lvFieldName = "SiteGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string lvFieldName = "SubscriberGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// This method is the target of the interface member FnVendorInvoiceFileGUID;
        /// FnVendorImportFileGUID(true) gives BillingPeriodImportedCharges.VendorImportFileGUID.
        /// </summary>
        public string FnVendorImportFileGUID(bool includeTableName = false)
        {
            string lvFieldName = "VendorImportFileGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnCustomerCodeGUID(bool includeTableName = false)
        {
            string lvFieldName = "CustomerCodeGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnRebilledBillingRunGUID(bool includeTableName = false)
        {
            string lvFieldName = "RebilledBillingRunGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnBillingFundedProgramGUID(bool includeTableName = false)
        {
            string lvFieldName = "BillingFundedProgramGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// CurrencyExchangeRateDetailGUID and CurrencyExchangeRateMainGUID further down differ only
        /// in the middle word, and the literal in each method is all that tells them apart.
        /// </summary>
        public string FnCurrencyExchangeRateDetailGUID(bool includeTableName = false)
        {
            string lvFieldName = "CurrencyExchangeRateDetailGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnExchangeRateTypeGUID(bool includeTableName = false)
        {
            string lvFieldName = "ExchangeRateTypeGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnCurrencyExchangeRateMainGUID(bool includeTableName = false)
        {
            string lvFieldName = "CurrencyExchangeRateMainGUID";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// BillingActionType, like ChargeType, is a non-key name stored without underscores, so its
        /// spelling cannot be worked out from the neighbouring methods.
        /// </summary>
        public string FnBillingActionType(bool includeTableName = false)
        {
            string lvFieldName = "BillingActionType";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// The ten miscellaneous methods differ only in the trailing number, in both the method
        /// name and the literal. For example, FnVendorChargeMiscellaneous3(true) gives
        /// BillingPeriodImportedCharges.Vendor_Charge_Miscellaneous_3.
        /// </summary>
        public string FnVendorChargeMiscellaneous1(bool includeTableName = false)
        {
            string lvFieldName = "Vendor_Charge_Miscellaneous_1";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnVendorChargeMiscellaneous2(bool includeTableName = false)
        {
            string lvFieldName = "Vendor_Charge_Miscellaneous_2";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnVendorChargeMiscellaneous3(bool includeTableName = false)
        {
            string lvFieldName = "Vendor_Charge_Miscellaneous_3";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnVendorChargeMiscellaneous4(bool includeTableName = false)
        {
            string lvFieldName = "Vendor_Charge_Miscellaneous_4";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnVendorChargeMiscellaneous5(bool includeTableName = false)
        {
            string lvFieldName = "Vendor_Charge_Miscellaneous_5";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnVendorChargeMiscellaneous6(bool includeTableName = false)
        {
            string lvFieldName = "Vendor_Charge_Miscellaneous_6";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnVendorChargeMiscellaneous7(bool includeTableName = false)
        {
            string lvFieldName = "Vendor_Charge_Miscellaneous_7";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnVendorChargeMiscellaneous8(bool includeTableName = false)
        {
            string lvFieldName = "Vendor_Charge_Miscellaneous_8";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        public string FnVendorChargeMiscellaneous9(bool includeTableName = false)
        {
            string lvFieldName = "Vendor_Charge_Miscellaneous_9";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// The tenth column keeps its two-digit suffix as it is: Vendor_Charge_Miscellaneous_10.
        /// </summary>
        public string FnVendorChargeMiscellaneous10(bool includeTableName = false)
        {
            string lvFieldName = "Vendor_Charge_Miscellaneous_10";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 

        /// <summary>
        /// This is the last column listed in SchemaDef. A column added to the table needs a
        /// constant there and a method of this same shape here, because neither class builds its
        /// list from the other.
        /// </summary>
        public string FnTransactionNumber(bool includeTableName = false)
        {
            string lvFieldName = "Transaction_Number";
            if (includeTableName)
                lvFieldName = "BillingPeriodImportedCharges."+ lvFieldName;
                            
            return lvFieldName;
        }
		 
    }//Class
} //Namespace
