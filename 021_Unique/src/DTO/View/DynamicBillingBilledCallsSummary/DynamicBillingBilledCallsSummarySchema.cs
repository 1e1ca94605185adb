/*
 * Names the columns of the DynamicBillingBilledCallsSummary view. SchemaDef keeps each name as a
 * string constant, and SchemaName returns it through a method, either bare or with the view name
 * and a dot in front. The constants spell the same columns that the Column attributes of DTOBasic
 * in this namespace map, so the two lists must change together. SchemaName holds no state; each
 * method just reads SchemaDef.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.DynamicBillingBilledCallsSummary
{
    public class SchemaDef
    {
        /// <summary>
        /// This is the prefix for every qualified name below. As a const it is compiled into
        /// callers, so a rename reaches other assemblies only after they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "DynamicBillingBilledCallsSummary";

        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdExtension = "Extension";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSite = "Site";
        /// <summary>
        /// Total_Calls and Total_Cost feed DTOBasic.TotalCalls and TotalCost. The underscore
        /// spelling belongs to the view; the property names drop it.
        /// </summary>
        public const string FdTotalCalls = "Total_Calls";
        public const string FdTotalCost = "Total_Cost";
        public const string FdBilledFiscalYear = "Billed_Fiscal_Year";
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
        public const string FdIsTransferred = "Is_Transferred";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// FnBillingAccountGUID() returns BillingAccountGUID, and FnBillingAccountGUID(true)
        /// returns DynamicBillingBilledCallsSummary.BillingAccountGUID, with nothing quoted or
        /// escaped.
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdBillingAccountGUID;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdBillingAccountGUID;
            return field;
        }

        public string FnExtension(bool includeTableName = false)
        {
            string field = SchemaDef.FdExtension;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdExtension;
            return field;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdSiteGUID;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdSiteGUID;
            return field;
        }

        public string FnSite(bool includeTableName = false)
        {
            string field = SchemaDef.FdSite;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdSite;
            return field;
        }

        public string FnTotalCalls(bool includeTableName = false)
        {
            string field = SchemaDef.FdTotalCalls;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdTotalCalls;
            return field;
        }

        public string FnTotalCost(bool includeTableName = false)
        {
            string field = SchemaDef.FdTotalCost;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdTotalCost;
            return field;
        }

        public string FnBilledFiscalYear(bool includeTableName = false)
        {
            string field = SchemaDef.FdBilledFiscalYear;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdBilledFiscalYear;
            return field;
        }

        /// <summary>
        /// The qualified form is what tells this column apart when a column of the same name exists
        /// in another source joined into the same query.
        /// </summary>
        public string FnBillingStartDate(bool includeTableName = false)
        {
            string field = SchemaDef.FdBillingStartDate;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdBillingStartDate;
            return field;
        }

        public string FnBillingEndDate(bool includeTableName = false)
        {
            string field = SchemaDef.FdBillingEndDate;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdBillingEndDate;
            return field;
        }

        /// <summary>
        /// This is the last mapped column. A column added to the view needs a constant in
        /// SchemaDef, a method here and a property in DTOBasic.
        /// </summary>
        public string FnIsTransferred(bool includeTableName = false)
        {
            string field = SchemaDef.FdIsTransferred;
            if (includeTableName)
                field = SchemaDef.TableOrViewName + "." + SchemaDef.FdIsTransferred;
            return field;
        }
    }
}
