/*
 * Maps a view of one-time charge totals that also carries a bill count, fiscal year and month,
 * billing period dates, an equipment or service name, an organization path, a recurring total and
 * a quantity. SchemaDef fixes the view and column names as constants, and SchemaName returns them
 * bare or prefixed with the view name. DTOBasic binds one row to those columns through NPoco
 * attributes built from the same constants, and Query ties the shared query base to that row type.
 * Editing a constant therefore moves the mapping and the returned names together.
 */
namespace Unique.DTO.View.BillSummaryOfOneTimeCharges
{
    using System;
    using System.Data.SqlClient;
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.Lib;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Reflection = Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Column names use underscores, such as Total_One_Time_Charge, while the matching properties
    /// drop them. The attributes on DTOBasic bridge the two spellings.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BillSummaryOfOneTimeCharges";
        public const string FdTotalBills = "Total_Bills";
        public const string FdFiscalYear = "Fiscal_Year";
        public const string FdFiscalMonth = "Fiscal_Month";
        public const string FdBillingPeriodStartDate = "Billing_Period_Start_Date";
        public const string FdBillingPeriodEndDate = "Billing_Period_End_Date";
        public const string FdEquipmentorServiceName = "Equipment_or_Service_Name";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdTotalOneTimeCharge = "Total_One_Time_Charge";
        public const string FdTotalRecurringCharge = "Total_Recurring_Charge";
        public const string FdTotalQuantity = "Total_Quantity";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Returns Total_Bills, or BillSummaryOfOneTimeCharges.Total_Bills when includeTableName is
        /// true. The nine builders after it follow the same pattern.
        /// </summary>
        public string FnTotalBills(bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalBills;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnFiscalYear(bool includeTableName = false)
        {
            string ret = SchemaDef.FdFiscalYear;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnFiscalMonth(bool includeTableName = false)
        {
            string ret = SchemaDef.FdFiscalMonth;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnBillingPeriodStartDate(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBillingPeriodStartDate;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnBillingPeriodEndDate(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBillingPeriodEndDate;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnEquipmentorServiceName(bool includeTableName = false)
        {
            string ret = SchemaDef.FdEquipmentorServiceName;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnOrganizationPath(bool includeTableName = false)
        {
            string ret = SchemaDef.FdOrganizationPath;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnTotalOneTimeCharge(bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalOneTimeCharge;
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
        public string FnTotalQuantity(bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalQuantity;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
    }

    /// <summary>
    /// Because of [ExplicitColumns], NPoco maps only the ten properties below that carry [Column].
    /// A property added without that attribute is ignored by NPoco.
    /// </summary>
    [Serializable]
    [Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {

        /// <summary>
        /// Nullable count, so null stays distinct from zero bills.
        /// </summary>
        [Column(SchemaDef.FdTotalBills)]
        [Reflection.Column(SchemaDef.FdTotalBills)]
        public int? TotalBills { get; set; }

        /// <summary>
        /// Held as a string, so comparing or sorting it in code is textual, not numeric.
        /// </summary>
        [Column(SchemaDef.FdFiscalYear)]
        [Reflection.Column(SchemaDef.FdFiscalYear)]
        public string FiscalYear { get; set; }

        /// <summary>
        /// A non-nullable byte, so it holds 0 to 255 and cannot be null.
        /// </summary>
        [Column(SchemaDef.FdFiscalMonth)]
        [Reflection.Column(SchemaDef.FdFiscalMonth)]
        public byte FiscalMonth { get; set; }

        /// <summary>
        /// Both period dates are non-nullable DateTime, so each DTO carries a value for them even
        /// when none is set.
        /// </summary>
        [Column(SchemaDef.FdBillingPeriodStartDate)]
        [Reflection.Column(SchemaDef.FdBillingPeriodStartDate)]
        public DateTime BillingPeriodStartDate { get; set; }

        [Column(SchemaDef.FdBillingPeriodEndDate)]
        [Reflection.Column(SchemaDef.FdBillingPeriodEndDate)]
        public DateTime BillingPeriodEndDate { get; set; }

        [Column(SchemaDef.FdEquipmentorServiceName)]
        [Reflection.Column(SchemaDef.FdEquipmentorServiceName)]
        public string EquipmentorServiceName { get; set; }

        [Column(SchemaDef.FdOrganizationPath)]
        [Reflection.Column(SchemaDef.FdOrganizationPath)]
        public string OrganizationPath { get; set; }

        [Column(SchemaDef.FdTotalOneTimeCharge)]
        [Reflection.Column(SchemaDef.FdTotalOneTimeCharge)]
        public decimal? TotalOneTimeCharge { get; set; }

        [Column(SchemaDef.FdTotalRecurringCharge)]
        [Reflection.Column(SchemaDef.FdTotalRecurringCharge)]
        public int TotalRecurringCharge { get; set; }

        /// <summary>
        /// A nullable decimal, so it can represent fractional quantities as well as a missing
        /// quantity.
        /// </summary>
        [Column(SchemaDef.FdTotalQuantity)]
        [Reflection.Column(SchemaDef.FdTotalQuantity)]
        public decimal? TotalQuantity { get; set; }

        /// <summary>
        /// Shallow copy. All fields are value types or strings, so the clone shares no mutable
        /// state.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Query base bound to this DTOBasic; adds nothing.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
