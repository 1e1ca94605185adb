/*
 * Loads jobs that have notifications enabled and at least one Completed process row, and maps each
 * one to a NotificationModel. ConfigureBuilder produces SELECT columns FROM job CROSS APPLY
 * (SELECT TOP 1 process GUID FROM process WHERE job GUID = process job GUID AND process status =
 * Completed) AS ProcessSearch WHERE job show-notification flag = true. Load runs that query
 * through BaseLoadAll and copies three fields per record.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using All = Unique.DTO.Table.PreventiveMaintenanceJobMain;
using SQLQuery = Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseManagedQuery<Unique.DTO.Table.PreventiveMaintenanceJobMain.DTOBasic>;
using Unique.Utilities;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.PreventiveMaintenanceJob.Model;
using Unique.CoreBase.Root.DAOCore;

namespace Unique.Framework.PreventiveMaintenanceJob.Data
{
    public class LoadPendingNotificationCommand : SQLQuery
    {
        #region " AdoTableHelper "
        /// <summary>
        /// Holds the schema-name helpers for the job table and the process table so that both can
        /// be referenced while building the query.
        /// </summary>
        private class QuerySchema
        {
            public readonly All.SchemaName Job = new All.SchemaName();
            public readonly Unique.DTO.Table.PreventiveMaintenanceJobProcessMain.SchemaName Process = new Unique.DTO.Table.PreventiveMaintenanceJobProcessMain.SchemaName();
        }
        #endregion // AdoTableHelper

        public LoadPendingNotificationCommand() : base() { }
        public LoadPendingNotificationCommand(ArgsBaseQueryInfo p_queryInfo) : base(p_queryInfo) { }
        public LoadPendingNotificationCommand(ArgsBaseDataCommand e, ArgsBaseQueryInfo p_queryInfo = null) : base(e, p_queryInfo) { }
        public LoadPendingNotificationCommand(IConnectionManager cnx, ArgsBaseQueryInfo p_queryInfo = null) : base(cnx, p_queryInfo) { }
        public LoadPendingNotificationCommand(IDAOManager manager, ArgsBaseQueryInfo p_queryInfo = null) : base(manager, p_queryInfo) { }


        protected override bool AutoInitCommand
        {
            get { return true; }
        }

        protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
        {
            var schema = new QuerySchema();

            AddSelectClause(sqlBuilder);
            sqlBuilder.AddFromClause();
            sqlBuilder.AddRawSQLText(schema.Job.TableOrViewName());
            // CROSS APPLY drops any job whose inner query returns no row, so only jobs with a
            // Completed process row come back. TOP 1 keeps each job to a single output row even
            // when several of its process rows are Completed.
            sqlBuilder.AddCrossApplyClause();
            sqlBuilder.AddRawSQLText("(");
            sqlBuilder.AddSelectClause();
            sqlBuilder.AddTopClause(1);
            sqlBuilder.AddRawSQLText(schema.Process.FnGUID(true));
            sqlBuilder.AddFromClause();
            sqlBuilder.AddRawSQLText(schema.Process.TableOrViewName());
            sqlBuilder.AddWhereClause();
            // Correlates the inner query with the current outer job row.
            sqlBuilder.AddCompareFieldExpression(schema.Job.FnGUID(true), "=", schema.Process.FnPreventiveMaintenanceJobMainGUID(true));
            sqlBuilder.AddAndClause();
            byte jobDone = (byte)Unique.DTO.Table.PreventiveMaintenanceJobProcessMain.PreventiveMaintenanceJobStatus.Completed;
            sqlBuilder.AddSQLExpression(schema.Process.FnPreventiveMaintenanceJobStatus(true), "=", jobDone, DbType.Byte);
            // The derived table needs an alias to be valid in the FROM clause.
            sqlBuilder.AddRawSQLText(") AS ProcessSearch ");
            sqlBuilder.AddWhereClause();
            // Jobs whose show-notification flag is false are excluded even when they have
            // Completed process rows.
            sqlBuilder.AddSQLExpression(schema.Job.FnShowNotificationForJob(true), "=", true, DbType.Boolean);

        }

        public List<NotificationModel> Load()
        {
            var data = BaseLoadAll();
            // Capacity is preset to the record count.
            var result = new List<NotificationModel>(data.Count());
            // Only the job GUID, name and description are copied; the GUID selected from the
            // process table is not used.
            foreach (var record in data)
            {
                var notice = new NotificationModel();
                notice.GUID = record.GUID;
                notice.Title = record.PreventiveMaintenanceJobName;
                notice.Description = record.PreventiveMaintenanceJobDescription;
                result.Add(notice);
            }

            return result;
        }
    }
}
