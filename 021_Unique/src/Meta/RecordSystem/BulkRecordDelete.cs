/*
 * Gathers delete or restore details for every record that a report returns and sums them into one
 * DeleteInfo. The constructor creates the shared totals with a new reference GUID and, for
 * restores, looks up the archive database name. GetBulkRecordDeleteDetails then runs the report
 * query inside a global transaction and calls RecordMoveDetails.GetRecordMoveDetails for each row
 * with that GUID. It merges each result's per-table counts and missing permissions into the
 * running totals.
 */
using Unique.Framework.Security.Model;
using System;
using System.Collections.Generic;
using Unique.CoreBase.Root.BusLogicInterface;
using Unique.CoreBase.Root.DAOCore;
using Unique.Meta.Report;

namespace Unique.Meta.RecordSystem
{
    public class BulkRecordDelete
    {
        private BulkRecordPack _DeletePack { get; set; }
        private UserPrivileges _UserPriv { get; set; }
        /// <summary>
        /// Running totals. Their DeleteRefGuid is passed as a string to each per-record call as the
        /// bulk delete GUID, which ties the per-record deletes together.
        /// </summary>
        private DeleteInfo _DeleteTotals { get; set; }
        private string _ArchiveDatabaseName { get; set; }

        public BulkRecordDelete(BulkRecordPack deletePack, UserPrivileges userPriv, 
                                            bool isRestoreOperation = false)
        {
            _UserPriv = userPriv;
            _DeletePack = deletePack;
            _DeleteTotals = new DeleteInfo(Guid.NewGuid(), 
                                                    new Dictionary<string, Dictionary<bool, int>>(), 
                                                    new HashSet<string>());
            // An empty name means a normal delete, because GetDeleteDetails infers restore mode
            // only from a non-empty archive name on the builder.
            _ArchiveDatabaseName = string.Empty;

            if (isRestoreOperation)
            {
                Unique.Lib.NPoco.Sql sql = BaseRecordMove.ArchiveDatabaseNameQuery();
                _ArchiveDatabaseName = Unique.Utilities.DatabaseCalls.GenericFetchSingle<string>(sql, false);
            }
        }

        /// <summary>
        /// 1. GetReportBuilder()
        /// 2. Loop Through, collect info, return DeleteTotals, RecordsAffected
        /// </summary>
        /// <returns></returns>
        public DeleteInfo GetBulkRecordDeleteDetails()
        {
            var builder = BaseRecord.GetReportBuilder(_DeletePack.ReportMenuData, _UserPriv);

            if (!String.IsNullOrEmpty(_ArchiveDatabaseName))
            {
                // Only a non-empty archive name is copied onto the builder, and this is what
                // switches GetDeleteDetails into restore mode.
                builder.ArchiveDatabaseName = _ArchiveDatabaseName;
            }

            GetDeleteDetails(builder);

            return _DeleteTotals;
        }

        private void GetDeleteDetails(ReportBuilder builder)
        {
            bool isRestoreOperation = !string.IsNullOrEmpty(builder.ArchiveDatabaseName);

            using (IConnectionManager conManager = 
                DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.BeginGlobalTransactionOnOpen))
            {

                ICommandBuilder cmb = builder.BuildReportQuery(false);

                using (System.Data.Common.DbCommand dbCmd = cmb.BuildDbCommand(true))
                {
                    conManager.LinkToCommand(dbCmd);
                    using (System.Data.Common.DbDataReader dbReaderResults = dbCmd.ExecuteReader())
                    {
                        while (dbReaderResults.Read())
                        {
                            // The report must expose a column named after the record type plus
                            // three underscores and GUID, such as Contact___GUID. GetOrdinal
                            // throws if that column is absent.
                            int recordGuidIndex = dbReaderResults.GetOrdinal(_DeletePack.RecordType + "___GUID");
                            var recordGuid = Unique.Utilities.GuidHelper.ObjectToGuid(dbReaderResults.GetValue(recordGuidIndex));

                            // Each record gets its own pass, which writes its own delete reference
                            // rows, before its counts are merged.
                            var deleteDetails = RecordMoveDetails.GetRecordMoveDetails(recordGuid, 
                                                                                                                        _DeletePack.RecordType,
                                                                                                                        _UserPriv, 
                                                                                                                        isRestoreOperation, 
                                                                                                                        _DeleteTotals.DeleteRefGuid.ToString());
                            AggregateDeleteDetails(deleteDetails);
                        }
                    }
                }
            }
        }

        private void AggregateDeleteDetails(DeleteInfo deleteDetails)
        {
            foreach (var table in deleteDetails.AffectedRecords)
            {
                Dictionary<bool, int> tableChanges;
                if (!_DeleteTotals.AffectedRecords.TryGetValue(table.Key, out tableChanges))
                {
                    // A table seen for the first time starts with both its disconnect (true) and
                    // delete (false) counts at zero, so the additions below always find both keys.
                    tableChanges = new Dictionary<bool, int> { { true, 0 }, { false, 0 } };
                    _DeleteTotals.AffectedRecords.Add(table.Key, tableChanges);
                }

                // Each per-record entry carries both keys, because AddAffectedRecords adds the
                // missing one. For example, totals of {false:3, true:1} plus {false:2, true:0}
                // give {false:5, true:1}.
                _DeleteTotals.AffectedRecords[table.Key][false] += table.Value[false];
                _DeleteTotals.AffectedRecords[table.Key][true] += table.Value[true];
            }

            _DeleteTotals.MissingPermissions.UnionWith(deleteDetails.MissingPermissions);
            // This is recomputed after every merge, so a single record with a missing permission
            // makes the whole bulk result false.
            _DeleteTotals.UserHasPermission = _DeleteTotals.MissingPermissions.Count == 0;
        }
    }
}
