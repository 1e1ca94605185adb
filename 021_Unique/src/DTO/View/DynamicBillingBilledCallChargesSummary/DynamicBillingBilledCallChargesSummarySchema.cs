/*
 * Names the columns of the DynamicBillingBilledCallChargesSummary view in two forms: SchemaDef
 * holds them as compile-time string constants, and SchemaName wraps each constant in an instance
 * method that returns either the bare column name or the name qualified with the view name. The
 * SchemaName methods read only SchemaDef and keep no state of their own, so they can be called in
 * any order on any instance. A column rename goes in SchemaDef alone, and the matching method
 * picks it up.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.DynamicBillingBilledCallChargesSummary
{
    public class SchemaDef
    {
        /// <summary>
        /// Every qualified name in SchemaName uses this as its prefix, so renaming the view here
        /// renames the qualifier everywhere. Because it is const, its value is copied at compile
        /// time into any assembly that reads it, so those callers need rebuilding after a change.
        /// </summary>
        public const string TableOrViewName = "DynamicBillingBilledCallChargesSummary";

        /// <summary>
        /// Each Fd constant must spell the view's column exactly. The date, number and cost columns
        /// use underscores, while the GUID columns below do not.
        /// </summary>
        public const string FdBillingPeriodStartDate = "Billing_Period_Start_Date";
        public const string FdBillingPeriodEndDate = "Billing_Period_End_Date";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdCommercialNumber = "Commercial_Number";
        public const string FdTotalCost = "Total_Cost";
        public const string FdForeignCurrencyTotalCost = "Foreign_Currency_Total_Cost";
        public const string FdTotalRecords = "Total_Records";
        public const string FdSite = "Site";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdBillingPeriodGUID = "BillingPeriodGUID";
        public const string FdRebilledBillingPeriodGUID = "RebilledBillingPeriodGUID";
    }

    public class SchemaName
    {
        /// <summary>
        /// Returns SchemaDef.TableOrViewName unchanged, giving callers that hold an instance the
        /// same value the const holds.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// With includeTableName false the bare column comes back, such as
        /// Billing_Period_Start_Date. With true, the view name and a dot are put in front, giving
        /// DynamicBillingBilledCallChargesSummary.Billing_Period_Start_Date. Neither part is
        /// wrapped in brackets or quotes.
        /// </summary>
        public string FnBillingPeriodStartDate(bool includeTableName = false)
        {
            // The bare name is the default, so a call with no argument returns only the column.
            string field = SchemaDef.FdBillingPeriodStartDate;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdBillingPeriodStartDate;
            return field;
        }

        public string FnBillingPeriodEndDate(bool includeTableName = false)
        {
            string field = SchemaDef.FdBillingPeriodEndDate;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdBillingPeriodEndDate;
            return field;
        }

        public string FnDirectoryNumber(bool includeTableName = false)
        {
            string field = SchemaDef.FdDirectoryNumber;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdDirectoryNumber;
            return field;
        }

        public string FnCommercialNumber(bool includeTableName = false)
        {
            string field = SchemaDef.FdCommercialNumber;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdCommercialNumber;
            return field;
        }

        public string FnTotalCost(bool includeTableName = false)
        {
            string field = SchemaDef.FdTotalCost;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdTotalCost;
            return field;
        }

        public string FnForeignCurrencyTotalCost(bool includeTableName = false)
        {
            string field = SchemaDef.FdForeignCurrencyTotalCost;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdForeignCurrencyTotalCost;
            return field;
        }

        public string FnTotalRecords(bool includeTableName = false)
        {
            string field = SchemaDef.FdTotalRecords;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdTotalRecords;
            return field;
        }

        public string FnSite(bool includeTableName = false)
        {
            string field = SchemaDef.FdSite;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdSite;
            return field;
        }

        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdBillingAccountGUID;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdBillingAccountGUID;
            return field;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdSiteGUID;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdSiteGUID;
            return field;
        }

        public string FnBillingPeriodGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdBillingPeriodGUID;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdBillingPeriodGUID;
            return field;
        }

        public string FnRebilledBillingPeriodGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdRebilledBillingPeriodGUID;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdRebilledBillingPeriodGUID;
            return field;
        }
    }
}
