/*
 * Returns the VendorImportCallDetailBilled view name and, with one method per column, each column
 * name from SchemaDef, optionally qualified with the view name. The class has no fields, so every
 * call builds its answer from the constants alone and any instance gives the same results. Each
 * column method follows one pattern: it starts from the SchemaDef constant and, only when
 * includeTableName is true, puts the view name and a dot in front. The dot is the only separator
 * added; no brackets or quotes are placed around either part.
 */
using System;

namespace Unique.DTO.View.VendorImportCallDetailBilled
{
    public class SchemaName
    {
        /// <summary>
        /// Gives the bare view name with no qualification. Unlike the column methods it takes no
        /// flag, because there is nothing to prefix it with.
        /// </summary>
        public String TableOrViewName()
        {
            String value = SchemaDef.TableOrViewName;
            return value;
        }


        /// <summary>
        /// With the default of false, FnGUID() yields GUID; FnGUID(true) yields
        /// VendorImportCallDetailBilled.GUID, with the view name first, then a dot, then the
        /// column.
        /// </summary>
        public String FnGUID(bool includeTableName = false)
        {
            String value = SchemaDef.FdGUID;
            // The flag is tested once, so the prefix is added at most once, and reassigning value
            // keeps a single return for both cases.
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        /// <summary>
        /// The result is the same whatever data exists, since only constants are read. For example,
        /// FnVendorInvoiceFileGUID(true) is always
        /// VendorImportCallDetailBilled.VendorInvoiceFileGUID.
        /// </summary>
        public String FnVendorInvoiceFileGUID(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorInvoiceFileGUID;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnVendorInvoiceGUID(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorInvoiceGUID;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        /// <summary>
        /// FnCallDate(true) gives VendorImportCallDetailBilled.Call_Date, so the underscore in the
        /// column name survives qualification unchanged.
        /// </summary>
        public String FnCallDate(bool includeTableName = false)
        {
            String value = SchemaDef.FdCallDate;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        /// <summary>
        /// Call_Time is a separate column from Call_Date, and asking for one never returns the
        /// other.
        /// </summary>
        public String FnCallTime(bool includeTableName = false)
        {
            String value = SchemaDef.FdCallTime;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnExtension(bool includeTableName = false)
        {
            String value = SchemaDef.FdExtension;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnCustomerCode(bool includeTableName = false)
        {
            String value = SchemaDef.FdCustomerCode;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        /// <summary>
        /// Like FnGUID, this returns the spelling SiteGUID with no underscore, matching the view's
        /// column rather than the underscored pattern most other columns follow.
        /// </summary>
        public String FnSiteGUID(bool includeTableName = false)
        {
            String value = SchemaDef.FdSiteGUID;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnSite(bool includeTableName = false)
        {
            String value = SchemaDef.FdSite;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        /// <summary>
        /// OrganizationGUID has no underscore, while the next two methods return Organization_Name
        /// and Organization_Path. Each method simply hands back its own constant's spelling.
        /// </summary>
        public String FnOrganizationGUID(bool includeTableName = false)
        {
            String value = SchemaDef.FdOrganizationGUID;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnOrganizationName(bool includeTableName = false)
        {
            String value = SchemaDef.FdOrganizationName;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnOrganizationPath(bool includeTableName = false)
        {
            String value = SchemaDef.FdOrganizationPath;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnCommercialNumber(bool includeTableName = false)
        {
            String value = SchemaDef.FdCommercialNumber;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnCallType(bool includeTableName = false)
        {
            String value = SchemaDef.FdCallType;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnAuthCode(bool includeTableName = false)
        {
            String value = SchemaDef.FdAuthCode;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnCountry(bool includeTableName = false)
        {
            String value = SchemaDef.FdCountry;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnState(bool includeTableName = false)
        {
            String value = SchemaDef.FdState;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnCity(bool includeTableName = false)
        {
            String value = SchemaDef.FdCity;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnCalledNumber(bool includeTableName = false)
        {
            String value = SchemaDef.FdCalledNumber;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        /// <summary>
        /// The result names the column, not its value: FnDurationInSeconds(true) is the string
        /// VendorImportCallDetailBilled.Duration_In_Seconds, and no unit conversion is involved.
        /// </summary>
        public String FnDurationInSeconds(bool includeTableName = false)
        {
            String value = SchemaDef.FdDurationInSeconds;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnDataUsageInKB(bool includeTableName = false)
        {
            String value = SchemaDef.FdDataUsageInKB;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        /// <summary>
        /// Returns Cost or VendorImportCallDetailBilled.Cost. A qualified name is 28 characters of
        /// view name plus 1 for the dot plus the column's length, here 28 + 1 + 4 = 33.
        /// </summary>
        public String FnCost(bool includeTableName = false)
        {
            String value = SchemaDef.FdCost;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnCurrencySymbol(bool includeTableName = false)
        {
            String value = SchemaDef.FdCurrencySymbol;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnBillingCurrency(bool includeTableName = false)
        {
            String value = SchemaDef.FdBillingCurrency;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        /// <summary>
        /// This returns Exchange_Rate as a name only. The column's numeric type plays no part here,
        /// since every method in this class returns a string.
        /// </summary>
        public String FnExchangeRate(bool includeTableName = false)
        {
            String value = SchemaDef.FdExchangeRate;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnTariff(bool includeTableName = false)
        {
            String value = SchemaDef.FdTariff;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnForeignCurrency(bool includeTableName = false)
        {
            String value = SchemaDef.FdForeignCurrency;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        /// <summary>
        /// The ten miscellaneous methods differ only in their digit.
        /// FnVendorCallMiscellaneous1(true) gives
        /// VendorImportCallDetailBilled.Vendor_Call_Miscellaneous_1, with the number after a final
        /// underscore.
        /// </summary>
        public String FnVendorCallMiscellaneous1(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorCallMiscellaneous1;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnVendorCallMiscellaneous2(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorCallMiscellaneous2;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnVendorCallMiscellaneous3(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorCallMiscellaneous3;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnVendorCallMiscellaneous4(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorCallMiscellaneous4;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnVendorCallMiscellaneous5(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorCallMiscellaneous5;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnVendorCallMiscellaneous6(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorCallMiscellaneous6;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnVendorCallMiscellaneous7(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorCallMiscellaneous7;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnVendorCallMiscellaneous8(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorCallMiscellaneous8;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnVendorCallMiscellaneous9(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorCallMiscellaneous9;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        /// <summary>
        /// The tenth keeps the same pattern with a two-digit suffix, Vendor_Call_Miscellaneous_10,
        /// so a text search for Miscellaneous_1 also matches this name.
        /// </summary>
        public String FnVendorCallMiscellaneous10(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorCallMiscellaneous10;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnBillingRunCreationDate(bool includeTableName = false)
        {
            String value = SchemaDef.FdBillingRunCreationDate;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        /// <summary>
        /// Invoice_Number is qualified exactly like the call columns. SchemaName treats every
        /// column of the view alike and knows nothing of which ones describe the invoice.
        /// </summary>
        public String FnInvoiceNumber(bool includeTableName = false)
        {
            String value = SchemaDef.FdInvoiceNumber;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnInvoiceDate(bool includeTableName = false)
        {
            String value = SchemaDef.FdInvoiceDate;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnVendorName(bool includeTableName = false)
        {
            String value = SchemaDef.FdVendorName;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        public String FnCustomerNumber(bool includeTableName = false)
        {
            String value = SchemaDef.FdCustomerNumber;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }


        /// <summary>
        /// This is the last of the column methods. A column added to SchemaDef has no method here
        /// until one is written in this same form.
        /// </summary>
        public String FnFileName(bool includeTableName = false)
        {
            String value = SchemaDef.FdFileName;
            if (includeTableName) value = SchemaDef.TableOrViewName + "." + value;
            return value;
        }

    }
}
