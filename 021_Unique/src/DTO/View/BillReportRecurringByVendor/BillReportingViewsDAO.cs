/*
 * Describes four reporting views whose columns include recurring-charge totals, paired with a
 * vendor name, an organization GUID, an item number or name, or the last two together. Each view
 * has its own namespace, and the namespaces reuse the same class names. In every namespace
 * SchemaDef holds the view and column names as constants, and SchemaName returns those names bare
 * or prefixed with the view name. In the first three namespaces DTOBasic maps one view row through
 * NPoco attributes built from the same constants, and Query binds the shared CommonQuery base to
 * that DTO. Because the class names repeat, callers pick a view by the namespace they import or
 * qualify.
 */
namespace Unique.DTO.View.BillReportRecurringByVendor
{
    using System;
    using System.Data.SqlClient;
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.Lib;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Reflection = Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Names are const so the attributes on DTOBasic can use them, since attribute arguments must
    /// be compile-time constants. Renaming a constant changes the NPoco mapping and every
    /// SchemaName result together.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// View name, used bare by TableOrViewName() and as the prefix of every qualified column
        /// name in SchemaName.
        /// </summary>
        public const string TableOrViewName = "BillReportRecurringByVendor";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdTotalRecurringCharge = "Total_Recurring_Charge";
        public const string FdVendorName = "Vendor_Name";
    }

    /// <summary>
    /// Keeps no state, but its methods are instance members, so callers must create a SchemaName
    /// first. Each call builds its string from SchemaDef again.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Returns the bare column name, or with includeTableName true prefixes the view name and a
        /// dot, giving BillReportRecurringByVendor.BilledHistoryGUID. No brackets or quotes are
        /// added, and the other builders repeat this two-branch pattern.
        /// </summary>
        public string FnBilledHistoryGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBilledHistoryGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        /// <summary>
        /// The returned name keeps the database spelling, so FnTotalRecurringCharge(true) yields
        /// BillReportRecurringByVendor.Total_Recurring_Charge rather than the property name
        /// TotalRecurringCharge.
        /// </summary>
        public string FnTotalRecurringCharge(bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalRecurringCharge;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnVendorName(bool includeTableName = false)
        {
            string ret = SchemaDef.FdVendorName;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
    }

    /// <summary>
    /// One row of the vendor view. [TableName] and [Column] bind NPoco to the view and its columns,
    /// and [ExplicitColumns] limits mapping to properties that carry [Column], so a property added
    /// without it is left unmapped. The Reflection attributes repeat the same names for the
    /// project's reflection helpers.
    /// </summary>
    [Serializable]
    [Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {

        /// <summary>
        /// A non-nullable Guid, unlike the other two columns, so it cannot hold null.
        /// </summary>
        [Column(SchemaDef.FdBilledHistoryGUID)]
        [Reflection.Column(SchemaDef.FdBilledHistoryGUID)]
        public Guid BilledHistoryGUID { get; set; }

        /// <summary>
        /// A nullable decimal, so null stays distinct from a total of 0m.
        /// </summary>
        [Column(SchemaDef.FdTotalRecurringCharge)]
        [Reflection.Column(SchemaDef.FdTotalRecurringCharge)]
        public decimal? TotalRecurringCharge { get; set; }

        [Column(SchemaDef.FdVendorName)]
        [Reflection.Column(SchemaDef.FdVendorName)]
        public string VendorName { get; set; }

        /// <summary>
        /// Shallow copy through MemberwiseClone. Every property here is a value type, a nullable
        /// value type or an immutable string, so setting a property on the copy never changes the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Binds CommonQuery to this view's DTOBasic and adds no members, so all query behaviour comes
    /// from the generic base.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
namespace Unique.DTO.View.BillReportRecurringByOrganization
{

    using System;
    using System.Data.SqlClient;
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.Lib;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Reflection = Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Constants for the organization view. BilledHistoryGUID and Total_Recurring_Charge match the
    /// vendor view's column names but are declared again here, so each namespace's names change
    /// independently.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BillReportRecurringByOrganization";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdTotalRecurringCharge = "Total_Recurring_Charge";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdTotalMissionFundedRecurringCharge = "Total_Mission_Funded_Recurring_Charge";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnBilledHistoryGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBilledHistoryGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnTotalRecurringCharge(bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalRecurringCharge;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdOrganizationGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnTotalMissionFundedRecurringCharge(bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalMissionFundedRecurringCharge;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
    }

    /// <summary>
    /// Row of the organization view, mapped the same way as the vendor DTO. OrganizationGUID is
    /// Guid?, so a row may carry no organization value.
    /// </summary>
    [Serializable]
    [Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {

        [Column(SchemaDef.FdBilledHistoryGUID)]
        [Reflection.Column(SchemaDef.FdBilledHistoryGUID)]
        public Guid BilledHistoryGUID { get; set; }

        [Column(SchemaDef.FdTotalRecurringCharge)]
        [Reflection.Column(SchemaDef.FdTotalRecurringCharge)]
        public decimal? TotalRecurringCharge { get; set; }

        [Column(SchemaDef.FdOrganizationGUID)]
        [Reflection.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }

        /// <summary>
        /// A second nullable total, independent of TotalRecurringCharge; either can be null without
        /// the other.
        /// </summary>
        [Column(SchemaDef.FdTotalMissionFundedRecurringCharge)]
        [Reflection.Column(SchemaDef.FdTotalMissionFundedRecurringCharge)]
        public decimal? TotalMissionFundedRecurringCharge { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
    }
}
namespace Unique.DTO.View.BillReportRecurringByOrgAndAssignment
{

    using System;
    using System.Data.SqlClient;
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.Lib;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Reflection = Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// The organization view's columns plus Item_Number_or_Name.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BillReportRecurringByOrgAndAssignment";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdTotalRecurringCharge = "Total_Recurring_Charge";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdItemNumberorName = "Item_Number_or_Name";
        public const string FdTotalMissionFundedRecurringCharge = "Total_Mission_Funded_Recurring_Charge";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnBilledHistoryGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBilledHistoryGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnTotalRecurringCharge(bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalRecurringCharge;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdOrganizationGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        /// <summary>
        /// The lowercase "or" is part of both the method name and the column. Qualified, this
        /// returns BillReportRecurringByOrgAndAssignment.Item_Number_or_Name.
        /// </summary>
        public string FnItemNumberorName(bool includeTableName = false)
        {
            string ret = SchemaDef.FdItemNumberorName;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnTotalMissionFundedRecurringCharge(bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalMissionFundedRecurringCharge;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
    }

    /// <summary>
    /// Row of the organization-and-assignment view, with five mapped columns. The ExplicitColumns
    /// rule applies to any property added here.
    /// </summary>
    [Serializable]
    [Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {

        [Column(SchemaDef.FdBilledHistoryGUID)]
        [Reflection.Column(SchemaDef.FdBilledHistoryGUID)]
        public Guid BilledHistoryGUID { get; set; }

        [Column(SchemaDef.FdTotalRecurringCharge)]
        [Reflection.Column(SchemaDef.FdTotalRecurringCharge)]
        public decimal? TotalRecurringCharge { get; set; }

        [Column(SchemaDef.FdOrganizationGUID)]
        [Reflection.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }

        /// <summary>
        /// Plain string, so it can be null or empty without a nullable wrapper, because string is a
        /// reference type.
        /// </summary>
        [Column(SchemaDef.FdItemNumberorName)]
        [Reflection.Column(SchemaDef.FdItemNumberorName)]
        public string ItemNumberorName { get; set; }

        [Column(SchemaDef.FdTotalMissionFundedRecurringCharge)]
        [Reflection.Column(SchemaDef.FdTotalMissionFundedRecurringCharge)]
        public decimal? TotalMissionFundedRecurringCharge { get; set; }

        /// <summary>
        /// Same shallow copy. With only value types and strings, the clone shares no mutable state
        /// with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Query base bound to this namespace's DTOBasic, with no additions.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
namespace Unique.DTO.View.BillReportRecurringByAssignment
{

    using System;
    using System.Data.SqlClient;
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.Lib;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Reflection = Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// The organization-and-assignment view's columns without OrganizationGUID.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BillReportRecurringByAssignment";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdTotalRecurringCharge = "Total_Recurring_Charge";
        public const string FdItemNumberorName = "Item_Number_or_Name";
        public const string FdTotalMissionFundedRecurringCharge = "Total_Mission_Funded_Recurring_Charge";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnBilledHistoryGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBilledHistoryGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnTotalRecurringCharge(bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalRecurringCharge;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnItemNumberorName(bool includeTableName = false)
        {
            string ret = SchemaDef.FdItemNumberorName;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        /// <summary>
        /// Qualified, this yields
        /// BillReportRecurringByAssignment.Total_Mission_Funded_Recurring_Charge.
        /// </summary>
        public string FnTotalMissionFundedRecurringCharge(bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalMissionFundedRecurringCharge;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
    }
}
