/*
 * Looks up one work-order field row by exact match on order GUID, table name and standard field
 * name. ConfigureBuilder builds a SELECT over the table or view with three equality conditions
 * joined by AND, and it records where each parameter sits. TryLookup writes values into those
 * positions and runs the query, and TryLoadByMatchingDTO feeds TryLookup from a DTO. The builder
 * step therefore has to run before any lookup.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.DTO.Table.WorkOrderField;
using System;
using System.Data;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.Framework.Orders.Data
{
    public class LookupOrderFieldCommand : BaseManagedQuery<DTOBasic>, ILoadByMatchingDTO<DTOBasic>
    {
        /// <summary>
        /// Index into m_dbCommand.Parameters for the order GUID condition, set in ConfigureBuilder;
        /// until then all three positions are 0.
        /// </summary>
        int m_posOrderGuid;
        int m_posTableName;
        int m_posFieldName;


        public LookupOrderFieldCommand() { }
        public LookupOrderFieldCommand(ArgsBaseQueryInfo p_queryInfo)
            : base(p_queryInfo) { }
        public LookupOrderFieldCommand(ArgsBaseDataCommand e, ArgsBaseQueryInfo p_queryInfo)
            : base(e, p_queryInfo) { }

        public LookupOrderFieldCommand(IConnectionManager cnx, ArgsBaseQueryInfo p_queryInfo)
            : base(cnx, p_queryInfo) { }

        public LookupOrderFieldCommand(IDAOManager manager, ArgsBaseQueryInfo p_queryInfo)
            : base(manager, p_queryInfo) { }


        protected override bool AutoInitCommand
        {
            get { return true; }
        }

        protected override void ConfigureBuilder(Unique.CoreBase.Root.DAOCore.ICommandBuilder sqlBuilder)
        {
            Unique.DTO.Table.WorkOrderField.SchemaName schema = new Unique.DTO.Table.WorkOrderField.SchemaName();

            this.AddSelectClause(sqlBuilder);
            sqlBuilder.AddFromClause();
            sqlBuilder.AddRawSQLText(TableOrViewName());
            sqlBuilder.AddWhereClause();
            // Guid.Empty is only the initial parameter value; TryLookup overwrites each of the
            // three before every run.
            m_posOrderGuid = sqlBuilder.AddSQLExpression(schema.FnOrderGUID(true), "=", Guid.Empty, System.Data.DbType.Guid).Value;
            sqlBuilder.AddAndClause();
            m_posTableName = sqlBuilder.AddSQLExpression(schema.FnTableName(true), "=", Guid.Empty, System.Data.DbType.String).Value;
            sqlBuilder.AddAndClause();
            m_posFieldName = sqlBuilder.AddSQLExpression(schema.FnStandardFieldName(true), "=", Guid.Empty, System.Data.DbType.String).Value;
        }

        public DTOBasic TryLookup(Guid orderGuid, string tableName, string fieldName)
        {
            // Values are written by stored position, so every call replaces all three and nothing
            // is left over from a previous lookup.
            m_dbCommand.Parameters[m_posOrderGuid].Value = orderGuid;
            m_dbCommand.Parameters[m_posTableName].Value = tableName;
            m_dbCommand.Parameters[m_posFieldName].Value = fieldName;

            return TryLoadFirst();
        }

        #region ILoadByMatchingDTO<DTOBasic> Members
        public DTOBasic TryLoadByMatchingDTO(DTOBasic dtoMatching)
        {
            // Only these three DTO properties take part in the match; other fields of dtoMatching
            // are ignored.
            return TryLookup(dtoMatching.OrderGUID, dtoMatching.TableName, dtoMatching.StandardFieldName);
        }

        /// <summary>
        /// Explicit interface implementation that forwards to the base ConnectionManager, so
        /// setting it through the interface changes this command's own connection manager.
        /// </summary>
        IConnectionManager ILoadByMatchingDTO<DTOBasic>.ConnectionManager
        {
            get { return ConnectionManager; }
            set { ConnectionManager = value; }
        }

        #endregion
    }
}
