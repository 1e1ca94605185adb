using System;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.BilledAssignment;

namespace Unique.Framework.BilledAssignment.Data
{
    /// <summary>
    /// Finds billed assignments by item type and item number or name (an exact text match), and
    /// returns the first match, as LookupOrderFieldCommand does for order fields.
    /// </summary>
    public class LookupBilledAssignmentByTypeAndName : BaseManagedQuery<DTOBasic>
    {
        /// <summary>
        /// Parameter indexes recorded by ConfigureBuilder; every lookup writes its values through them.
        /// </summary>
        int m_posItemType;
        int m_posName;

        public LookupBilledAssignmentByTypeAndName() { }
        public LookupBilledAssignmentByTypeAndName(ArgsBaseQueryInfo p_queryInfo)
            : base(p_queryInfo) { }
        public LookupBilledAssignmentByTypeAndName(IConnectionManager cnx, ArgsBaseQueryInfo p_queryInfo)
            : base(cnx, p_queryInfo) { }

        protected override bool AutoInitCommand
        {
            get { return true; }
        }

        protected override void ConfigureBuilder(Unique.CoreBase.Root.DAOCore.ICommandBuilder sqlBuilder)
        {
            SchemaName schema = new SchemaName();

            this.AddSelectClause(sqlBuilder);
            sqlBuilder.AddFromClause();
            sqlBuilder.AddRawSQLText(TableOrViewName());
            sqlBuilder.AddWhereClause();
            // The values given here only create the parameters; every lookup overwrites them.
            m_posItemType = sqlBuilder.AddSQLExpression(schema.FnItemType(true), "=", (byte)0, System.Data.DbType.Byte).Value;
            sqlBuilder.AddAndClause();
            m_posName = sqlBuilder.AddSQLExpression(schema.FnItemNumberorName(true), "=", string.Empty, System.Data.DbType.String).Value;
        }

        /// <summary>
        /// The first billed assignment of the given item type whose item number or name equals
        /// the name, or null. Each call overwrites the shared parameters, so run one lookup at a
        /// time on an instance.
        /// </summary>
        public DTOBasic TryLoadFirst(ItemType itemType, string name)
        {
            m_dbCommand.Parameters[m_posItemType].Value = (byte)itemType;
            m_dbCommand.Parameters[m_posName].Value = name;

            return TryLoadFirst();
        }
    }
}
