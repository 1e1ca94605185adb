/*
 * Builds a parameterised UPDATE on the preventive maintenance job process table that sets status
 * to 1 and the start date to now, for rows that match a job GUID and have status Completed.
 * ConfigureBuilder lays out the statement once and records where the GUID and start date
 * parameters sit in m_dbCommand.Parameters. ClearNotification relies on those recorded positions:
 * it overwrites those two values and executes the statement. It returns the number of rows
 * changed.
 */
using System;
using System.Data.Common;
using System.Data;
using Unique.Utilities;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;

namespace Unique.Framework.PreventiveMaintenanceJob.Data
{
    public class ClearNotificationCommand : BaseCommand
    {
        /// <summary>
        /// Index of the job GUID parameter in m_dbCommand.Parameters, set by ConfigureBuilder; it
        /// stays 0 until then.
        /// </summary>
        int m_posGuid = 0;

        /// <summary>
        /// Index of the start date parameter, recorded by ConfigureBuilder.
        /// </summary>
        int m_posStartDate = 0;

        public ClearNotificationCommand() : base() { }
        public ClearNotificationCommand(ArgsBaseDataCommand e) : base(e) { }
        public ClearNotificationCommand(IConnectionManager cnx) : base(cnx) { }
        public ClearNotificationCommand(IDAOManager manager) : base(manager) { }
        public ClearNotificationCommand(ArgsBaseDataCommand e, ArgsBaseQueryInfo p_queryInfo) : base(e, p_queryInfo) { }

        protected override bool AutoInitCommand
        {
            get { return true; }
        }

        protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
        {
            var schema = new Unique.DTO.Table.PreventiveMaintenanceJobProcessMain.SchemaName();

            sqlBuilder.AddUpdateClause();
            sqlBuilder.AppendRaw(schema.TableOrViewName());

            sqlBuilder.AddSetClause();
            // The status value 1 is bound here and is never changed by ClearNotification.
            sqlBuilder.AddSQLExpression(schema.FnPreventiveMaintenanceJobStatus(false), "=", (byte)1, DbType.Byte);
            sqlBuilder.AddCommaToSQLText();
            // The time taken here is overwritten with DateTime.Now on each ClearNotification call;
            // the parameter is bound as DbType.Date.
            m_posStartDate = sqlBuilder.AddSQLExpression(schema.FnPreventiveMaintenanceJobStartDate(false), "=", DateTime.Now, DbType.Date).Value;

            sqlBuilder.AddWhereClause();
            // Guid.Empty is overwritten with the caller's job GUID before each execution.
            m_posGuid = sqlBuilder.AddSQLExpression(schema.FnPreventiveMaintenanceJobMainGUID(false), "=", Guid.Empty, DbType.Guid).Value;
            sqlBuilder.AddAndClause();
            // Only process rows already at Completed are updated, so a job with no completed row
            // affects 0 rows.
            sqlBuilder.AddSQLExpression(schema.FnPreventiveMaintenanceJobStatus(false), "=", (byte)Unique.DTO.Table.PreventiveMaintenanceJobProcessMain.PreventiveMaintenanceJobStatus.Completed, DbType.Byte);
        }

        /// <summary>
        /// Returns the ExecuteNonQuery row count, for example 0 when no completed process row
        /// belongs to jobGuid.
        /// </summary>
        public int ClearNotification(Guid jobGuid)
        {
            m_dbCommand.Parameters[m_posGuid].Value = jobGuid;
            m_dbCommand.Parameters[m_posStartDate].Value = DateTime.Now;
            return DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand);
        }
    }
}
