/*
 * Names the columns of the UFAdjustmentSummary view in two forms: SchemaDef holds each name as a
 * compile-time constant, and SchemaName returns the same names from instance methods that can put
 * the view name in front. SchemaName shares only the view name with SchemaDef and repeats each
 * column literal itself, so a renamed column has to be changed in both classes to keep them in
 * step.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.View.UFAdjustmentSummary
{
    /// <summary>
    /// Constants are needed wherever C# demands a constant expression, such as attribute arguments.
    /// Because they are const, their values are copied into every assembly compiled against them,
    /// so changing one means rebuilding those assemblies as well.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The only value SchemaName reads from SchemaDef; every qualified name it builds starts
        /// with this string.
        /// </summary>
        public const string TableOrViewName = "UFAdjustmentSummary";

        public const string FdSiteGUID = "SiteGUID";
        public const string FdSiteCode = "Site_Code";
        public const string FdAccountNumber = "Account_Number";
        public const string FdFiscalYear = "Fiscal_Year";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdOrgAbbreviation = "Org_Abbreviation";
        public const string FdTypeOfServiceID = "Type_Of_Service_ID";
        public const string FdCharge = "Charge";
        public const string FdBillToDate = "Bill_To_Date";
        public const string FdMissionFundedCost = "Mission_Funded_Cost";
        public const string FdInvoiceNumber = "Invoice_Number";
        public const string FdFundingType = "Funding_Type";
        public const string FdDescription = "Description";
    }
    /// <summary>
    /// The methods keep no state, but they are instance members, so a caller must create a
    /// SchemaName before asking it for a name.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        /// <summary>
        /// With includeTableName false the bare column name is returned; with true the view name
        /// and a dot go in front, so FnSiteGUID(true) gives "UFAdjustmentSummary.SiteGUID".
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false) { string FdNameCached = "SiteGUID"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
        public string FnSiteCode(bool includeTableName = false) { string FdNameCached = "Site_Code"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
        public string FnAccountNumber(bool includeTableName = false) { string FdNameCached = "Account_Number"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
        public string FnFiscalYear(bool includeTableName = false) { string FdNameCached = "Fiscal_Year"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
        public string FnOrganizationGUID(bool includeTableName = false) { string FdNameCached = "OrganizationGUID"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
        public string FnOrgAbbreviation(bool includeTableName = false) { string FdNameCached = "Org_Abbreviation"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
        public string FnTypeOfServiceID(bool includeTableName = false) { string FdNameCached = "Type_Of_Service_ID"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
        public string FnCharge(bool includeTableName = false) { string FdNameCached = "Charge"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
        public string FnBillToDate(bool includeTableName = false) { string FdNameCached = "Bill_To_Date"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
        public string FnMissionFundedCost(bool includeTableName = false) { string FdNameCached = "Mission_Funded_Cost"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
        public string FnInvoiceNumber(bool includeTableName = false) { string FdNameCached = "Invoice_Number"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
        public string FnFundingType(bool includeTableName = false) { string FdNameCached = "Funding_Type"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
        /// <summary>
        /// Follows the same pattern: FnDescription() yields "Description" and FnDescription(true)
        /// yields "UFAdjustmentSummary.Description", with no quoting or escaping added in either
        /// case.
        /// </summary>
        public string FnDescription(bool includeTableName = false) { string FdNameCached = "Description"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
    }
}
