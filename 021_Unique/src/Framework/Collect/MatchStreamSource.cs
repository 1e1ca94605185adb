/*
 * Streams raw collected records for one collect source into the matcher and saves matched data
 * along with the position reached. The first TryPopRow call finds the next unprocessed record,
 * prepares a CollectBlockLastProcessed state wrapper and opens a reader over that block from that
 * sequence onward. Later calls return one row each, and when the reader runs out the last row's
 * sequence is saved. ManageDataBuffer bulk-copies a matched pattern's DataTable, retries failures
 * row by row under the pattern's existing-record action, and then records the last processed
 * sequence. LastProcessed and LastData link the reading and saving paths, so TryPopRow must run
 * before any save.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using Unique.Bindable;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Model;
using Unique.DTO.Table;
using Unique.DTO.Table.CollectBlockLastProcessed;
using Unique.DTO.Table.CollectErrorLog;
using Unique.DTO.Table.CollectRawRecord;
using Unique.DTO.Table.MatchSource;
using Unique.Meta.DBSchema;
using Unique.Meta.Process;
using Unique.Utilities;
using Unique.Utilities.Search;
using DTOCollectBlockLastProcessed = Unique.DTO.Table.CollectBlockLastProcessed.DTOBasic;
using CollectErrorLogDTO = Unique.DTO.Table.CollectErrorLog.DTOBasic;
using CollectRawRecordDTO = Unique.DTO.Table.CollectRawRecord.DTOBasic;

namespace Unique.Framework.Collect
{
    public class MatchStreamSource : Utilities.BaseClass.DisposableBase, IMatchDataProvider
    {

        /// <summary>
        /// Created once on the first TryPopRow call and never replaced, so one instance streams a
        /// single collect block.
        /// </summary>
        private StandardLoadByCriteria<CollectRawRecordDTO> m_cmdRead;
        private LoadByCriteriaReadManager<CollectRawRecordDTO> m_reader;

        // Use this variable to find reference back downstream.
        private SingleSourceProcessData m_processData;

        public MatchStreamSource(SingleSourceProcessData p_processData)
        {
            m_processData = p_processData;
        }

        /// <summary>
        /// Returns null both when no next record exists and when the reader is exhausted; calling
        /// again after the no-record case throws ApplicationException.
        /// </summary>
        public MatchDataItemViewModel TryPopRow()
        {
            if (m_nextRecord == null)
            {
                m_nextRecord = new PendingValue<DTONextRecord>();
                m_nextRecord.Value = QueryFindNextCollectBlock.LoadNextRecord(m_processData.CollectDTO.GUID);
                // m_nextRecord stays assigned with a null Value, which sends later calls into the
                // "End of stream" branch.
                if (m_nextRecord.Value == null)
                    return null;

                LastProcessed = new DTOStateWrapper<DTOCollectBlockLastProcessed>();
                LastProcessed.StartNew(true);

                LastProcessed.DTO.CollectBlockGUID = m_nextRecord.Value.CollectBlockGUID;
                LastProcessed.DTO.MatchSourceGUID = m_processData.MatchSource.RecordGUID;

                // When the row has a GUID, the saved position is set one below the record that is
                // about to be read; for example, next record 51 gives LastRecordSequence 50.
                if (m_nextRecord.Value.GUID != null)
                {
                    LastProcessed.DTO.GUID = m_nextRecord.Value.GUID.Value;
                    LastProcessed.DTO.LastRecordSequence = m_nextRecord.Value.RecordSequenceNumber - 1;
                    LastProcessed.AcceptChanges();
                }

                ArgsBaseQueryInfo info = ArgsBaseQueryInfo.NewWithLists();

                // Same block and sequence at or above the next record, so the first row read is
                // that record itself.
                info.SearchGroup.Items.Add(new Item("CollectBlockGUID", "=", m_nextRecord.Value.CollectBlockGUID, DbType.Guid));
                info.SearchGroup.Items.Add(new Item("Record_Sequence_Number", ">=", m_nextRecord.Value.RecordSequenceNumber, DbType.Int64));

                m_cmdRead = new StandardLoadByCriteria<CollectRawRecordDTO>(info);
                m_reader = m_cmdRead.LoadReadManager();

            }
            else if  (m_nextRecord.Value == null)
            {
                throw new ApplicationException("End of stream.  No records available.");
            }

            // On exhaustion the last returned row's sequence is saved on its own connection; if no
            // row was ever read, LastData is null and nothing is saved.
            if (m_reader.Read() == false)
            {
                if (LastData != null)
                {
                    UpdateLastProcessed(LastData);
                }
                return null;
            }
            else
            {
                MatchDataItemViewModel item = new MatchDataItemViewModel();
                item.Data = m_reader.LoadCurrent();
                // Remembered so the end-of-stream save knows the final sequence.
                LastData = item;
                return item;
            }
        }

        /// <summary>
        /// Only Match results are persisted here; other results leave the data buffer untouched.
        /// </summary>
        public void ManageDataBuffer(MatchProcessViewModel process)
        {
            if (process.MatchResult == MatchResult.Match)
            {
                ManageBulkInsert(process);
            }
        }

        /// <summary>
        /// Clears out the process DataTable for reuse.
        /// </summary>
        /// <param name="process">The process is cleared after handling.</param>
        private void ManageBulkInsert(MatchProcessViewModel process)
        {
            // A null process, a null pattern or a pattern without match data returns without
            // saving data or updating the last processed position.
            MatchPatternViewModel pattern = process?.Pattern;
            if(pattern == null)
            {
                return;
            }
            if (!pattern.HasMatchData())
                return;
            ManageBulkInsert(process, pattern, pattern.MatchDataTable);
        }

        /// <summary>
        /// Columns are mapped by ordinal to destination columns with the same name. The write
        /// happens only when ShouldSaveCollectedData is set, but the position update and table
        /// clearing below run either way.
        /// </summary>
        private void ManageBulkInsert(MatchProcessViewModel process, MatchPatternViewModel pattern, DataTable dtData)
        {
            using (IConnectionManager cnx = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.ConnectionIsOpenNextCommand))
            {
                using (SqlBulkCopy bulkCopy = cnx.CreateBulkCopyManager())
                {
                    bulkCopy.DestinationTableName = dtData.TableName;
                    foreach (DataColumn col in dtData.Columns)
                    {
                        bulkCopy.ColumnMappings.Add(col.Ordinal, col.ColumnName);
                    }

                    try
                    {
                        if (pattern.ShouldSaveCollectedData)
                        {
                            bulkCopy.WriteToServer(dtData);
                        }
                    }
                    catch (Exception ex)
                    {
                        // On a multi-row failure each row is copied into a one-row clone and sent
                        // back through this method. For example, with three rows of which one
                        // fails, there are three one-row copies, and only the failing one reaches
                        // the record-action switch.
                        if (dtData.Rows.Count > 1)
                        {
                            // An error for one of the rows in the table; retry each row on its own
                            // so that only the failing row is handled by the existing record action.
                            foreach (DataRow errorRow in dtData.Rows)
                            {
                                DataTable dtError = dtData.Clone();
                                dtError.ImportRow(errorRow);
                                ManageBulkInsert(process, pattern, dtError);
                            }
                            // The return skips the shared tail below, so the original table's
                            // position update and clear happen once, here.
                            UpdateLastProcessed(process, cnx);
                            dtData.AcceptChanges();
                            dtData.Rows.Clear();
                            return;

                        }

                        // From here on the table is treated as a single row: either a clone from
                        // the split above or a table that held one row.
                        DataRow theErrorRow = dtData.Rows[0];
                        bool handleFailure = false;
                        // Log_Error always logs. Overwrite loads the existing matching row and
                        // updates its changed columns, logging only when no match is found. Ignore
                        // and any other value leave the failure unhandled.
                        switch (pattern.RecordActionEnum)
                        {
                            case ExistingRecordAction.Log_Error:
                                handleFailure = true;
                                break;
                            case ExistingRecordAction.Overwrite:
                                {
                                    DataRow drMatch = DataTableLoader.TryLoadMatch(pattern.MetaSchema, theErrorRow);

                                    if(drMatch == null)
                                    {
                                        handleFailure = true;
                                    } else
                                    {
                                        pattern.TrackDisjointedParentRow(drMatch);
                                        UpdateExistingRecordIfChanged(cnx, drMatch, theErrorRow);
                                    }
                                    break;
                                }

                            case ExistingRecordAction.Ignore:
                                // Just leave the record unchanged.
                                break;
                        }

                        if (handleFailure == true)
                        {
                            MatchDataSetViewModel dsData = process.Data;
                            // Logging accepts the pattern's own table or a one-row clone from
                            // the split above.
                            if(pattern.MatchDataTable != dtData && dtData.Rows.Count != 1)
                            {
                                throw new NotSupportedException("Error logging is only supported for the full match data table.");
                            }
                            // Writes one CollectErrorLog row for every raw record in
                            // process.Data.DataList, each carrying the bulk copy exception message
                            // and that record's GUID.
                            foreach (var errorData in dsData.DataList)
                            {
                                CollectErrorLogDTO err = new CollectErrorLogDTO();
                                err.GUID = Guid.NewGuid();
                                err.RawRecordGUID = errorData.Data.GUID;
                                err.ErrorMessage = ex.Message;
                                CommonTableQuery<CollectErrorLogDTO>.Insert(err);
                            }
                        }
                    }

                    // Saves the process's last record sequence on the same connection, then clears
                    // the rows so the pattern's DataTable is reused empty for the next match.
                    UpdateLastProcessed(process, cnx);
                    dtData.AcceptChanges();
                    dtData.Rows.Clear();
                }

            }

        }

        /// <summary>
        /// Builds an UPDATE of the existing row's table that sets each column whose string form
        /// differs, skipping GUID and any new value that is null, DBNull or empty, so a blank new
        /// value never clears stored data. For example, existing "A" and new "B" adds Name = B,
        /// while a new "" adds nothing. Every column of drNew must exist by name in drExisting.
        /// Returns the Execute result, or null when nothing changed.
        /// </summary>
        private int? UpdateExistingRecordIfChanged(IConnectionManager cnx, DataRow drExisting, DataRow drNew)
        {
            bool hasChanges = false;
            Guid recordGUID = (Guid)drExisting["GUID"];
            ICommandBuilder cmdBuilder = cnx.CreateCommandBuilder();
            cmdBuilder.AddUpdateClause();
            cmdBuilder.Append(drExisting.Table.TableName);
            cmdBuilder.AddSetClause();
            foreach (DataColumn col in drNew.Table.Columns)
            {
                if (col.ColumnName == "GUID")
                    continue;
                object existingValue = drExisting[col.ColumnName];
                object newValue = drNew[col];
                if (!string.Equals(existingValue?.ToString(), newValue?.ToString()))
                {
                    if (newValue == null)
                        continue;
                    if (newValue == DBNull.Value)
                        continue;
                    if (string.IsNullOrEmpty(newValue?.ToString()))
                        continue;

                    // Update the changed column.
                    drExisting[col.ColumnName] = newValue; // To prevent repeated attemps on same row.

                    // A comma goes before every SET expression except the first.
                    if (hasChanges)
                        cmdBuilder.AddCommaToSQLText();
                    cmdBuilder.AddSQLExpression(col.ColumnName, "=", newValue, Unique.Utilities.Search.DBTypeConverter.ConvertToDbType(col.DataType));
                    hasChanges = true;

                }
            }
            int? ret = null;
            if(hasChanges)
            {
                // The WHERE clause uses the GUID read from the existing row before any column was
                // overwritten.
                cmdBuilder.AddWhereClause();
                cmdBuilder.AddSQLExpression("GUID", "=", recordGUID,DbType.Guid);
                ret = cmdBuilder.Execute();

            }

            return ret;
        }

        /// <summary>
        /// End-of-stream path: no connection is available here, so one is opened just for this
        /// save.
        /// </summary>
        private void UpdateLastProcessed(MatchDataItemViewModel dataItem)
        {
            using (IConnectionManager cnx = DAOFactory.CreateGeneralConnectionManager())
            {
                UpdateLastProcessed(dataItem, cnx);
            }
        }

        private void UpdateLastProcessed(MatchProcessViewModel process, IConnectionManager cnx)
        {
            // Uses the final item of the process data; Enumerable.Last throws
            // InvalidOperationException if the list is empty.
            UpdateLastProcessed(process.Data.DataList.Last(), cnx);
        }

        /// <summary>
        /// Stamps local time and the given item's sequence, then saves through the supplied
        /// connection; LastProcessed must already have been created by TryPopRow.
        /// </summary>
        private void UpdateLastProcessed(MatchDataItemViewModel dataItem, IConnectionManager cnx)
        {
            LastProcessed.DTO.ProcessedDateandTime = DateTime.Now;
            LastProcessed.DTO.LastRecordSequence = dataItem.Data.RecordSequenceNumber;
            LastProcessed.SaveAndAccept(cnx);
        }

        public void AddActiveToUnmatched()
        {
        }

        public void AddActiveToMatchError()
        {
        }

        #region Properties

        private PendingValue<DTONextRecord> m_nextRecord;

        public int? Pointer { get; set; }

        private DTOStateWrapper<DTOCollectBlockLastProcessed> LastProcessed;

        private MatchDataItemViewModel LastData;
        #endregion Properties

        protected override void DoDispose()
        {
        }
    }

}
