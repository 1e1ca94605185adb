/*
 * Maps the UFOneTimeSummary view onto C# objects. SchemaDef lists the view and column names as
 * constants, which the attributes on DTOBasic use to bind each property to its column. SchemaName
 * gives the same names at run time, optionally prefixed with the view name. Query specializes the
 * shared CommonQuery type to DTOBasic rows.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.View.UFOneTimeSummary
{
    /// <summary>
    /// These names are const because the attributes on DTOBasic accept only constant expressions;
    /// callers in other assemblies compile the values in and need rebuilding when a name changes.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Appears in both table attributes on DTOBasic and at the front of every qualified name
        /// that SchemaName produces.
        /// </summary>
        public const string TableOrViewName = "UFOneTimeSummary";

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
    /// SchemaName repeats each column literal rather than reading it from SchemaDef, so a rename
    /// has to be made in both classes.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        /// <summary>
        /// FnSiteGUID(true) concatenates the view name, a dot and the column, giving
        /// "UFOneTimeSummary.SiteGUID"; without the flag it returns "SiteGUID".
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
        public string FnDescription(bool includeTableName = false) { string FdNameCached = "Description"; if (includeTableName) { FdNameCached = SchemaDef.TableOrViewName + "." + FdNameCached; } return FdNameCached; }
    }

    /// <summary>
    /// Both the Unique.Utilities.DTO.Reflection and the Unique.Lib.NPoco attributes name the view
    /// and each column, and they stay aligned only while every property keeps both Column
    /// attributes. Under NPoco's ExplicitColumns rule, only properties with its Column attribute
    /// are mapped.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Nullable, so a row's site can be absent; UFCallSummary is the one summary view that
        /// declares this property as a plain Guid.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteCode)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteCode)]
        public string SiteCode { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdAccountNumber)]
        public string AccountNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFiscalYear)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFiscalYear)]
        public string FiscalYear { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrgAbbreviation)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrgAbbreviation)]
        public string OrgAbbreviation { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTypeOfServiceID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTypeOfServiceID)]
        public string TypeOfServiceID { get; set; }
        /// <summary>
        /// Nullable: if Charge is null, any lifted sum involving it is also null, so 3m + null
        /// yields null rather than 3m.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCharge)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCharge)]
        public decimal? Charge { get; set; }
        /// <summary>
        /// A plain DateTime, so a value is always present; an unassigned instance holds
        /// DateTime.MinValue.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillToDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillToDate)]
        public DateTime BillToDate { get; set; }
        /// <summary>
        /// A plain decimal here, unlike Charge and unlike the nullable form in UFCallSummary and
        /// UFFinancialSummary. It cannot represent a missing value, and a new instance holds 0m,
        /// which cannot be told apart from a genuine zero.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMissionFundedCost)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdMissionFundedCost)]
        public decimal MissionFundedCost { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdInvoiceNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdInvoiceNumber)]
        public string InvoiceNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFundingType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFundingType)]
        public string FundingType { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDescription)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDescription)]
        public string Description { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. All properties are value types, nullable value
        /// types or immutable strings, so the copy and the original can be changed independently.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Common Query
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }

}
