
/*
 * Turns the PortalBillCombinedSummary column names from SchemaDef into strings for building
 * queries, bare by default or prefixed with the view name and a dot. Every method follows the same
 * steps and reads no instance state, so results depend only on the includeTableName argument. The
 * qualified form keeps names such as Bill_From_Date or Account_Type unambiguous when another
 * source in the same query has them too, as PortalBalanceCombinedDetail does.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalBillCombinedSummary
{
    /// <summary>
    ///     Functions to return all columns properties (with or w/o table name)
    ///     Can be used in Aggregate Query
    /// </summary>
	public partial class SchemaName
	{
        /// <summary>
        /// Returns the SchemaDef constant; new hides any inherited method of this name, which the
        /// Fn methods do not call.
        /// </summary>
        public new string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }


        /// <summary>
        /// FnBillFromDate() gives "Bill_From_Date" and FnBillFromDate(true) gives
        /// "PortalBillCombinedSummary.Bill_From_Date"; the view name is joined as written, with no
        /// quoting.
        /// </summary>
        public string FnBillFromDate(bool includeTableName = false)
        {
            string s = SchemaDef.FdBillFromDate;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnBillToDate(bool includeTableName = false)
        {
            string s = SchemaDef.FdBillToDate;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Total_Bills_Sent backs a nullable int count on DTOBasic.
        /// </summary>
        public string FnTotalBillsSent(bool includeTableName = false)
        {
            string s = SchemaDef.FdTotalBillsSent;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnTotalBillsCertified(bool includeTableName = false)
        {
            string s = SchemaDef.FdTotalBillsCertified;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Unqualified, this is the same string as FnAccountType in PortalBalanceCombinedDetail, so
        /// pass true wherever both views appear in one query.
        /// </summary>
        public string FnAccountType(bool includeTableName = false)
        {
            string s = SchemaDef.FdAccountType;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Non_Mission_Funded_Charges is its own column, distinct from the OneTime, Recurring and
        /// Call names that follow; this method returns only that combined column's name.
        /// </summary>
        public string FnNonMissionFundedCharges(bool includeTableName = false)
        {
            string s = SchemaDef.FdNonMissionFundedCharges;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnNonMissionFundedOneTimeCharge(bool includeTableName = false)
        {
            string s = SchemaDef.FdNonMissionFundedOneTimeCharge;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnNonMissionFundedRecurringCharge(bool includeTableName = false)
        {
            string s = SchemaDef.FdNonMissionFundedRecurringCharge;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnNonMissionFundedCallCharge(bool includeTableName = false)
        {
            string s = SchemaDef.FdNonMissionFundedCallCharge;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Mirrors FnNonMissionFundedCharges for the mission-funded group: one combined column
        /// name, separate from the three split charges below.
        /// </summary>
        public string FnMissionFundedCharges(bool includeTableName = false)
        {
            string s = SchemaDef.FdMissionFundedCharges;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnMissionFundedOneTimeCharge(bool includeTableName = false)
        {
            string s = SchemaDef.FdMissionFundedOneTimeCharge;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnMissionFundedRecurringCharge(bool includeTableName = false)
        {
            string s = SchemaDef.FdMissionFundedRecurringCharge;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnMissionFundedCallCharge(bool includeTableName = false)
        {
            string s = SchemaDef.FdMissionFundedCallCharge;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Total_Payment and Total_Adjustment_Charge here differ from Payment and Adjustment_Charge
        /// in the detail view, so names cannot be swapped between the two SchemaName classes.
        /// </summary>
        public string FnTotalPayment(bool includeTableName = false)
        {
            string s = SchemaDef.FdTotalPayment;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnTotalAdjustmentCharge(bool includeTableName = false)
        {
            string s = SchemaDef.FdTotalAdjustmentCharge;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Total_Charges is a separate column from the three per-type totals after it;
        /// FnTotalCharges(true) gives "PortalBillCombinedSummary.Total_Charges".
        /// </summary>
        public string FnTotalCharges(bool includeTableName = false)
        {
            string s = SchemaDef.FdTotalCharges;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnTotalOneTimeCharge(bool includeTableName = false)
        {
            string s = SchemaDef.FdTotalOneTimeCharge;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnTotalRecurringCharge(bool includeTableName = false)
        {
            string s = SchemaDef.FdTotalRecurringCharge;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Last of the per-type totals; together with FnTotalOneTimeCharge and
        /// FnTotalRecurringCharge it names the three Total_ split columns.
        /// </summary>
        public string FnTotalCallCharge(bool includeTableName = false)
        {
            string s = SchemaDef.FdTotalCallCharge;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
	}
}
