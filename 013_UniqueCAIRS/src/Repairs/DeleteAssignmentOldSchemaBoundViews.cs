/*
 * Drops five named database views one at a time and reports the sum of the values the drops
 * return. Each drop runs in its own command. A failure is reported through the progress channel
 * and adds zero, so one view that cannot be dropped does not stop the others.
 */
using System;
using System.Data;
using Unique.CAIRS.Common.Schema;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DBCommandTools;
using Unique.DTO.Table.SystemMetadataMain;
using Unique.Meta.Def;

namespace Unique.CAIRS.Repairs
{
    public class DeleteAssignmentOldSchemaBoundViews : BaseConvertData
    {
        public override string NeededVersion => "4.0.14.21399";

        public override string ConversionName => "Delete Old Assignment Schema-Bound Views";

        public override bool SkipThisConversion => false;

        public override IClsConvertData.RunBeforeOption RunBeforeSetting => IClsConvertData.RunBeforeOption.AfterDataUpdated;
        
        /// <summary>
        /// Each view is attempted in this order, whatever happened with the one before, and its
        /// result is added to delCount.
        /// </summary>
        public override void RunConversion(IConvertDataParams @params)
        {
            var delCount = 0;

            delCount += DropView("vw_UK_Assignment_AS5300SetGUID", @params);
            delCount += DropView("vw_UK_Assignment_CiscoSetGUID", @params);
            delCount += DropView("vw_UK_Assignment_SegmentGUID", @params);
            delCount += DropView("vw_UK_Assignment_SetGUID", @params);
            delCount += DropView("vw_UK_BillableCost_VendorGUID_Vendor_Equipment_Name", @params);
            @params.Progress.UpdateProgressMessage($"{delCount} old schema-bound views deleted.");
        }

        /// <summary>
        /// The view name is appended as SQL text, not bound as a parameter, and the method returns
        /// what ExecuteNonQuery returns, or 0 on any exception.
        /// </summary>
        private int DropView(string viewName, IConvertDataParams @params)
        {
            var mgr = DAOFactory.CreateGeneralDAOManager();
            var sqlBuilder = mgr.CreateCommandBuilder();

            sqlBuilder.Append("DROP VIEW ");
            sqlBuilder.Append(viewName);

            using (var cmd = sqlBuilder.BuildDbCommand())
            {
                try
                {
                    return mgr.ExecutionManager.ExecuteNonQuery(cmd);
                }
                catch(Exception ex)
                {
                    // Any error, such as the view no longer existing, is reported and swallowed so
                    // the remaining views are still attempted.
                    @params.Progress.UpdateProgressMessage($"Failed to delete view, {viewName} due to the following error: {ex.Message}");
                    return 0; 
                }
            }

        }

        private class DeleteMetadataCommand : BaseCommand
        {
            private int m_posKey;
            private int m_posCategory;

            protected override bool AutoInitCommand => true;

            protected override void ConfigureBuilder(ICommandBuilder sqlBuilder)
            {
                var schemaName = new SchemaName();

                sqlBuilder.Append("DELETE FROM ");
                sqlBuilder.Append(schemaName.TableOrViewName());

                sqlBuilder.AddWhereClause();
                m_posKey = sqlBuilder.AddSQLExpression(
                        schemaName.FnMetadataKey(), "=", string.Empty, DbType.String)
                    .Value;

                sqlBuilder.AddAndClause();
                m_posCategory = sqlBuilder.AddSQLExpression(
                        schemaName.FnMetadataCategory(), "=", 0, DbType.Byte)
                    .Value;

            }

            public int Delete(string key, SystemMetadataCategory category)
            {
                SetParameter(this.m_posKey, key);
                SetParameter(this.m_posCategory, (byte)category);
                return ExecuteNonQuery();
            }
        }
    }
}
