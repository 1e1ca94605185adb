
/*
 * Builds the column names used when querying the PortalBalanceCombinedDetail view, either bare or
 * qualified with the view name, for places such as aggregate queries where two sources may share a
 * column name. Every method reads its name from SchemaDef, so SchemaDef stays the single place
 * where the strings live and this class only formats them. The methods share one pattern: start
 * with the bare column name, prefix the view name and a dot only when asked, then return it. No
 * instance state is read, so any instance gives the same results and the order of calls does not
 * matter.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalBalanceCombinedDetail
{
    /// <summary>
    ///     Functions to return all columns properties (with or w/o table name)
    ///     Can be used in Aggregate Query
    /// </summary>
	public partial class SchemaName
	{
        /// <summary>
        /// Returns SchemaDef.TableOrViewName unchanged; new hides any inherited method of this
        /// name, so a caller holding the base type gets the base version instead.
        /// </summary>
        public new string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Returns the bare column name by default; with includeTableName true it returns the view
        /// name, a dot and the column, e.g. FnGUID(true) gives "PortalBalanceCombinedDetail.GUID".
        /// No brackets or quotes are added, so the caller must escape names itself if its SQL needs
        /// that.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string s = SchemaDef.FdGUID;
            // The prefix comes from SchemaDef.TableOrViewName, not from the TableOrViewName
            // method, so hiding or replacing that method does not change qualified names.
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }

        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string s = SchemaDef.FdBillingAccountGUID;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }

        /// <summary>
        /// Gives "Bill_From_Date", or "PortalBalanceCombinedDetail.Bill_From_Date" when qualified;
        /// the result is the database name with underscores, not the DTOBasic property name
        /// BillFromDate.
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
        public string FnPayment(bool includeTableName = false)
        {
            string s = SchemaDef.FdPayment;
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
        public string FnAdjustmentCharge(bool includeTableName = false)
        {
            string s = SchemaDef.FdAdjustmentCharge;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Billed_Date backs the non-nullable DateTime BilledDate on DTOBasic, while the
        /// Date_Mailed, Date_EMailed and Date_Copied names below back nullable DateTime properties.
        /// </summary>
        public string FnBilledDate(bool includeTableName = false)
        {
            string s = SchemaDef.FdBilledDate;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Fiscal_Year backs a string property on DTOBasic, not a number, so values compared
        /// against this column are text.
        /// </summary>
        public string FnFiscalYear(bool includeTableName = false)
        {
            string s = SchemaDef.FdFiscalYear;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnCompletionTime(bool includeTableName = false)
        {
            string s = SchemaDef.FdCompletionTime;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnDueDate(bool includeTableName = false)
        {
            string s = SchemaDef.FdDueDate;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnDateMailed(bool includeTableName = false)
        {
            string s = SchemaDef.FdDateMailed;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnDateEMailed(bool includeTableName = false)
        {
            string s = SchemaDef.FdDateEMailed;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnDateCopied(bool includeTableName = false)
        {
            string s = SchemaDef.FdDateCopied;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnLastDeliveryAttemptDate(bool includeTableName = false)
        {
            string s = SchemaDef.FdLastDeliveryAttemptDate;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// BillingCyclePlanGUID has no underscores in the database either, so the qualified form
        /// keeps the name as written: "PortalBalanceCombinedDetail.BillingCyclePlanGUID".
        /// </summary>
        public string FnBillingCyclePlanGUID(bool includeTableName = false)
        {
            string s = SchemaDef.FdBillingCyclePlanGUID;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnPreviousBalance(bool includeTableName = false)
        {
            string s = SchemaDef.FdPreviousBalance;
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
        /// The Total_ names follow the Mission_Funded_ and Non_Mission_Funded_ ones; whether a
        /// total equals their sum is decided by the view, not here, since these methods only return
        /// names.
        /// </summary>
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
        public string FnTotalCallCharge(bool includeTableName = false)
        {
            string s = SchemaDef.FdTotalCallCharge;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Statement_Balance is the last name shared with the PortalBalanceCombined view; the
        /// methods after it exist only for this detail view.
        /// </summary>
        public string FnStatementBalance(bool includeTableName = false)
        {
            string s = SchemaDef.FdStatementBalance;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// FnAccountNumber(true) gives "PortalBalanceCombinedDetail.Account_Number"; in a query
        /// joining another source with an Account_Number column, the bare name would be ambiguous.
        /// </summary>
        public string FnAccountNumber(bool includeTableName = false)
        {
            string s = SchemaDef.FdAccountNumber;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Account_Type backs a byte on DTOBasic, so values compared against this name must fit 0
        /// to 255.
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
        public string FnIsCertified(bool includeTableName = false)
        {
            string s = SchemaDef.FdIsCertified;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Site is the final column and, like GUID and Payment, has the same database and property
        /// name, so the bare result is just "Site".
        /// </summary>
        public string FnSite(bool includeTableName = false)
        {
            string s = SchemaDef.FdSite;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
	}
}
