/*
 * Builds the column names used when composing query text against BilledAssignmentAccounts,
 * optionally prefixed with the table name so a column stays unambiguous in a join. Every Fn method
 * follows one pattern: it takes the constant from SchemaDef and, only when includeTableName is
 * true, returns the table name, a dot and the column, with no quoting. The class implements
 * ISchemaBillAssignAssoc, so it can be passed wherever that interface is expected.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BilledAssignmentAccounts
{
    public class SchemaName : ISchemaBillAssignAssoc
    {
        public string TableOrViewName()
        {
            return Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// FnGUID() gives "GUID" and FnGUID(true) gives "BilledAssignmentAccounts.GUID".
        /// BillingPeriod and Equipment_Service_Pricing_History also have a GUID column, so a join
        /// with them needs the prefixed form.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.FdGUID;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// FnBilledAssignmentGUID(true) gives "BilledAssignmentAccounts.BilledAssignmentGUID".
        /// </summary>
        public string FnBilledAssignmentGUID(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.FdBilledAssignmentGUID;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// Names the column that holds the raw byte, not the enum.
        /// </summary>
        public string FnChargeType(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.FdChargeType;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.FdSiteGUID;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }
        /// <summary>
        /// The record property for this column is nullable, and the record's interface setters turn
        /// Guid.Empty into null before it is stored.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.FdSubscriberGUID;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.FdOrganizationGUID;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.FdBillingAccountGUID;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// FnBillingStartDate(true) gives "BilledAssignmentAccounts.Billing_Start_Date". SQL must
        /// use the underscored column name, not the property name. BillingPeriod has a column of
        /// the same name, so a join between the two needs the prefix.
        /// </summary>
        public string FnBillingStartDate(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.FdBillingStartDate;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }

        /// <summary>
        /// The matching record property is nullable, so conditions built on this column may need to
        /// allow for nulls.
        /// </summary>
        public string FnBillingEndDate(bool includeTableName = false)
        {
            string mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.FdBillingEndDate;
            if (includeTableName == true)
            {
                mMember = Unique.DTO.Table.BilledAssignmentAccounts.SchemaDef.TableOrViewName + "." + mMember;
            }
            return mMember;
        }
    }
}
