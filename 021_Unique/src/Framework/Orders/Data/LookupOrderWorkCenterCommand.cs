/*
 * Finds one work-order-to-work-center association row matching an order GUID, a work center GUID
 * and a time frame. ConfigureBuilder emits the SELECT with three AND-joined equality conditions
 * and keeps each parameter's position. TryLoadByMatchingDTO copies the matching DTO's values into
 * those positions and then loads the first result.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.DTO.Table.WorkOrderWorkCenterAssoc;
using System;
using System.Data;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.Framework.Orders.Data
{
    public class LookupOrderWorkCenterCommand : BaseManagedQuery<DTOBasic>, ILoadByMatchingDTO<DTOBasic>
    {
        /// <summary>
        /// Parameter positions captured in ConfigureBuilder; they default to 0, so the builder must
        /// have run before a lookup.
        /// </summary>
        int m_posOrderGuid;
        int m_posWorkCenterGuid;
        int m_posTimeFrame;

        public LookupOrderWorkCenterCommand() { }
        public LookupOrderWorkCenterCommand(ArgsBaseQueryInfo p_queryInfo)
            : base(p_queryInfo) { }
        public LookupOrderWorkCenterCommand(ArgsBaseDataCommand e, ArgsBaseQueryInfo p_queryInfo)
            : base(e, p_queryInfo) { }

        public LookupOrderWorkCenterCommand(IConnectionManager cnx, ArgsBaseQueryInfo p_queryInfo)
            : base(cnx, p_queryInfo) { }

        public LookupOrderWorkCenterCommand(IDAOManager manager, ArgsBaseQueryInfo p_queryInfo)
            : base(manager, p_queryInfo) { }


        protected override bool AutoInitCommand
        {
            get { return true; }
        }

        protected override void ConfigureBuilder(Unique.CoreBase.Root.DAOCore.ICommandBuilder sqlBuilder)
        {
            Unique.DTO.Table.WorkOrderWorkCenterAssoc.SchemaName schema = new  Unique.DTO.Table.WorkOrderWorkCenterAssoc.SchemaName();

            this.AddSelectClause(sqlBuilder);
            sqlBuilder.AddFromClause();
            sqlBuilder.AddRawSQLText(TableOrViewName());
            sqlBuilder.AddWhereClause();
            m_posOrderGuid = sqlBuilder.AddSQLExpression(schema.FnOrderGUID(true), "=", Guid.Empty, System.Data.DbType.Guid).Value;
            sqlBuilder.AddAndClause();
            m_posWorkCenterGuid = sqlBuilder.AddSQLExpression(schema.FnWorkCenterGUID(true), "=", Guid.Empty, System.Data.DbType.Guid).Value;
            sqlBuilder.AddAndClause();
            // The time frame is bound as a Byte with an initial value of 0, unlike the two Guid
            // conditions above.
            m_posTimeFrame = sqlBuilder.AddSQLExpression(schema.FnTimeFrame(true), "=", 0, System.Data.DbType.Byte).Value;
        }


        #region ILoadByMatchingDTO<DTOBasic> Members
        public DTOBasic TryLoadByMatchingDTO(DTOBasic dtoMatching)
        {
            // Unlike LookupOrderFieldCommand there is no separate lookup method, so the DTO values
            // go straight into the stored positions.
            m_dbCommand.Parameters[m_posOrderGuid].Value = dtoMatching.OrderGUID;
            m_dbCommand.Parameters[m_posWorkCenterGuid].Value = dtoMatching.WorkCenterGUID;
            m_dbCommand.Parameters[m_posTimeFrame].Value = dtoMatching.TimeFrame;

            return TryLoadFirst();
        }
        /// <summary>
        /// Exposes the base ConnectionManager through the interface for both reading and setting.
        /// </summary>
        IConnectionManager ILoadByMatchingDTO<DTOBasic>.ConnectionManager
        {
            get { return ConnectionManager; }
            set { ConnectionManager = value; }
        }

        #endregion
    }
}
