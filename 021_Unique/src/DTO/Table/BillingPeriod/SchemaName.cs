/*
 * Builds BillingPeriod column names for query text, optionally qualified as the table name, a dot
 * and the column. Each method reads one SchemaDef constant and adds the table prefix only when
 * includeTableName is true. Unlike the BilledAssignmentAccounts version, this class implements no
 * interface.
 */
namespace Unique.DTO.Table.BillingPeriod
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return Unique.DTO.Table.BillingPeriod.SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// FnGUID(true) gives "BillingPeriod.GUID", which keeps it apart from the GUID columns of
        /// the other tables here.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BillingPeriod.SchemaDef.FdGUID;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BillingPeriod.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// FnBillingStartDate(true) gives "BillingPeriod.Billing_Start_Date".
        /// BilledAssignmentAccounts has a column of the same name, so a join between them needs the
        /// prefix.
        /// </summary>
        public string FnBillingStartDate(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BillingPeriod.SchemaDef.FdBillingStartDate;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BillingPeriod.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// Billing_End_Date also exists in BilledAssignmentAccounts, so the same need for the
        /// prefix applies.
        /// </summary>
        public string FnBillingEndDate(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BillingPeriod.SchemaDef.FdBillingEndDate;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BillingPeriod.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// The fiscal year property is nullable in the record, so this column may be null on some
        /// rows.
        /// </summary>
        public string FnFiscalYearGUID(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BillingPeriod.SchemaDef.FdFiscalYearGUID;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BillingPeriod.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        public string FnEmailRequestDate(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BillingPeriod.SchemaDef.FdEmailRequestDate;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BillingPeriod.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// FnEmailSentDate() gives the bare "Email_Sent_Date".
        /// </summary>
        public string FnEmailSentDate(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BillingPeriod.SchemaDef.FdEmailSentDate;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BillingPeriod.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }
    }
}
