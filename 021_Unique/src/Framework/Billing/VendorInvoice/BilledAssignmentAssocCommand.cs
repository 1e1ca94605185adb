using System;
using System.Collections.Generic;
using System.Data;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using BilledAssignmentSchema = Unique.DTO.Table.BilledAssignment.SchemaDef;
using AssocSchema = Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.SchemaDef;

namespace Unique.Framework.Billing.VendorInvoice
{
    /// <summary>
    /// Lists the billed assignments with a given number or name, each joined to its customer code
    /// associations (left join, so an assignment without any still comes back once).
    /// </summary>
    public class BilledAssignmentAssocCommand : BaseManagedQuery<DtoBilledAssignmentCustomerCodeAssoc>
    {
        private int m_posNumber;

        public BilledAssignmentAssocCommand() { }

        protected override bool AutoInitCommand
        {
            get { return true; }
        }

        protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
        {
            string ba = BilledAssignmentSchema.TableOrViewName;
            string assoc = AssocSchema.TableOrViewName;
            sqlBuilder.AddRawSQLText(string.Format(
                "SELECT {0}.{1}, {0}.{2}, {0}.{3}, {4}.{5}, {4}.{6}, {4}.{7} FROM {0}",
                ba, BilledAssignmentSchema.FdGUID, BilledAssignmentSchema.FdItemType, BilledAssignmentSchema.FdDeleteDate,
                assoc, AssocSchema.FdBilledAssignmentGUID, AssocSchema.FdBillingStartDate, AssocSchema.FdBillingEndDate));
            sqlBuilder.AddNoLock();
            sqlBuilder.AddRawSQLText(string.Format(" LEFT OUTER JOIN {0}", assoc));
            sqlBuilder.AddNoLock();
            sqlBuilder.AddRawSQLText(string.Format(" ON {0}.{1} = {2}.{3}", assoc, AssocSchema.FdBilledAssignmentGUID, ba, BilledAssignmentSchema.FdGUID));
            sqlBuilder.AddWhereClause();
            // The empty string only creates the parameter; LoadAll sets its value on each call.
            m_posNumber = sqlBuilder.AddSQLExpression(ba + "." + BilledAssignmentSchema.FdItemNumberorName, "=", string.Empty, DbType.String).Value;
        }

        public List<DtoBilledAssignmentCustomerCodeAssoc> LoadAll(string itemNumberOrName)
        {
            m_dbCommand.Parameters[m_posNumber].Value = itemNumberOrName ?? string.Empty;
            return BaseLoadAll();
        }
    }
}
