/*
 * Sends raw files to the server for a collect source in batches of lines and stores each batch as
 * rows of a collect session. DoUpload runs on the client: it reads each file whole, cuts it into
 * batches and sends each one through CoreManager.Value.Transfer.DoTransfer with a ModelState
 * carrying the session, block and line numbers. ManageUploadedData runs on the server for each
 * batch. It creates the session and the block the first time their GUIDs arrive, adds one raw
 * record per line, and sets end dates from the batch flags. GetLocation finds or adds the
 * CollectLocation row of the sending computer.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Unique.CoreBase.Root;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.Framework.Collect
{
    /// <summary>
    /// Uploads raw call-record files picked for a collect source, for the collect process to match: the
    /// client sends each file's lines in batches (CollectSource.INSERT.Upload); the server keeps them as one
    /// collect session of the source (at the uploading computer's CollectLocation), a CollectBlock per file
    /// and a CollectRawRecord per line.
    /// </summary>
    public class UploadManager
    {
        public const string ActionKey = "CollectSource.INSERT.Upload";
        public const int BatchSize = 500;
        /// <summary>
        /// Stored as Collection_Process_Name of each session this class creates.
        /// </summary>
        private const string ProcessName = "Raw File Upload";

        /// <summary>
        /// Client side, in the transfer progress worker: sends the files of e.Manager.Data (their paths)
        /// for the collect source, reporting each batch. A failed batch stops the upload with its exception.
        /// </summary>
        public static void DoUpload(Unique.Tools.AsyncEventArgs e, Guid collectSourceGuid)
        {
            // Data must be an IEnumerable<string> of file paths, or the cast throws.
            List<string> paths = ((IEnumerable<string>)e.Manager.Data).ToList();
            // One session GUID covers every file of this call, so the server creates the session
            // only on the first batch it sees.
            Guid sessionGuid = Guid.NewGuid();
            var progress = new Unique.Model.ProgressModel { ProgressFormTitle = "Upload raw files", MaximumValue = paths.Count };
            for (int fileIndex = 0; fileIndex < paths.Count; fileIndex++)
            {
                var file = new FileInfo(paths[fileIndex]);
                // An empty file still sends one batch through the do-while, with no lines and
                // IsLastBatch true, so its block is still created and closed.
                string[] lines = File.ReadAllLines(file.FullName);
                Guid blockGuid = Guid.NewGuid();
                progress.GroupText = file.Name;
                progress.Value = fileIndex;
                int first = 0;
                do
                {
                    var modelState = new ModelState(ActionKey);
                    modelState.HashTable["GUID"] = collectSourceGuid;
                    modelState.HashTable["SessionGUID"] = sessionGuid;
                    modelState.HashTable["BlockGUID"] = blockGuid;
                    // A 1-based file position; the next-record query orders blocks by
                    // Block_Sequence_Number within a session.
                    modelState.HashTable["BlockSequence"] = fileIndex + 1;
                    modelState.HashTable["ComputerName"] = Environment.MachineName;
                    modelState.HashTable["FileName"] = file.Name;
                    modelState.HashTable["FilePath"] = file.DirectoryName;
                    modelState.HashTable["FileCreationDate"] = file.CreationTime;
                    modelState.HashTable["FileModifiedDate"] = file.LastWriteTime;
                    // The 1-based line number of the batch's first line; the server numbers
                    // records from it.
                    modelState.HashTable["FirstRecordSequence"] = first + 1;
                    modelState.HashTable["Lines"] = lines.Skip(first).Take(BatchSize).ToArray();
                    // first is advanced before the flags are set. In the third batch of a
                    // 1200-line file it becomes 1500, which is at least 1200, so IsLastBatch is
                    // true.
                    first += BatchSize;
                    modelState.HashTable["IsLastBatch"] = first >= lines.Length;
                    // True only on the last batch of the last file, which is when the server
                    // closes the session.
                    modelState.HashTable["IsLastFile"] = fileIndex == paths.Count - 1 && first >= lines.Length;
                    progress.ItemText = string.Format("Lines {0} to {1} of {2}", first - BatchSize + 1, Math.Min(first, lines.Length), lines.Length);
                    e.Manager.ReportProgress(progress);
                    // A batch error is rethrown and ends the upload. Batches already sent stay
                    // stored, and their session and block get no end date.
                    CoreManager.Value.Transfer.DoTransfer(ref modelState);
                    if (modelState.Exception != null)
                        throw modelState.Exception;
                } while (first < lines.Length);
            }
            progress.Value = paths.Count;
            e.Manager.ReportProgress(progress);
        }

        /// <summary>
        /// Server side (CollectSource.INSERT.Upload): stores one batch: the session and the file's block when
        /// they are new, a raw record per line numbered from FirstRecordSequence, and the block's (and with the
        /// last file the session's) end date after its last batch. "ReturnValue" tells how many lines were stored.
        /// </summary>
        public static void ManageUploadedData(ModelState p_modelState)
        {
            Guid sourceGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable["GUID"]);
            Guid sessionGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable["SessionGUID"]);
            Guid blockGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable["BlockGUID"]);
            // A missing "Lines" entry stores no records, but the session and block checks still
            // run.
            string[] lines = (string[])p_modelState.HashTable["Lines"] ?? new string[0];
            long firstSequence = Convert.ToInt64(p_modelState.HashTable["FirstRecordSequence"] ?? 1);
            // One timestamp is shared by every row and date that this batch writes.
            DateTime now = DateTime.Now;
            var statements = new List<Sql>();

            // The existence checks make resent or later batches skip the session and block
            // inserts.
            if (DatabaseCalls.GenericFetchFirst<int>(Sql.Builder.Append("SELECT COUNT(*) FROM CollectSession WHERE GUID = @0", sessionGuid), false) == 0)
            {
                statements.Add(Sql.Builder.Append(
                    @"INSERT INTO CollectSession (GUID, CollectLocationGUID, Collection_Process_Name, Collection_Process_Version, Session_Start_Date, CollectSourceGUID)
                      VALUES (@0, @1, @2, @3, @4, @5)",
                    sessionGuid, GetLocation(StringManip.ObjectToString(p_modelState.HashTable["ComputerName"]), now), ProcessName,
                    typeof(UploadManager).Assembly.GetName().Version.ToString(), now, sourceGuid));
            }
            if (DatabaseCalls.GenericFetchFirst<int>(Sql.Builder.Append("SELECT COUNT(*) FROM CollectBlock WHERE GUID = @0", blockGuid), false) == 0)
            {
                statements.Add(Sql.Builder.Append(
                    @"INSERT INTO CollectBlock (GUID, CollectSessionGUID, Block_Sequence_Number, Block_Start_Date, Remote_File_Name, Remote_File_Creation_Date, Remote_File_Modified_Date, Remote_File_Path)
                      VALUES (@0, @1, @2, @3, @4, @5, @6, @7)",
                    blockGuid, sessionGuid, Convert.ToInt32(p_modelState.HashTable["BlockSequence"] ?? 1), now,
                    StringManip.ObjectToString(p_modelState.HashTable["FileName"]), p_modelState.HashTable["FileCreationDate"],
                    p_modelState.HashTable["FileModifiedDate"], StringManip.ObjectToString(p_modelState.HashTable["FilePath"])));
            }
            // A batch starting at 501 with 500 lines numbers its records 501 to 1000.
            for (int i = 0; i < lines.Length; i++)
            {
                statements.Add(Sql.Builder.Append(
                    "INSERT INTO CollectRawRecord (GUID, CollectBlockGUID, Collect_Date, Collected_Data, Record_Sequence_Number) VALUES (@0, @1, @2, @3, @4)",
                    Guid.NewGuid(), blockGuid, now, lines[i], firstSequence + i));
            }
            if (ConvHelper.TryBoolean(p_modelState.HashTable["IsLastBatch"], false))
                statements.Add(Sql.Builder.Append("UPDATE CollectBlock SET Block_End_Date = @0 WHERE GUID = @1", now, blockGuid));
            if (ConvHelper.TryBoolean(p_modelState.HashTable["IsLastFile"], false))
                statements.Add(Sql.Builder.Append("UPDATE CollectSession SET Session_End_Date = @0 WHERE GUID = @1", now, sessionGuid));

            // All inserts and updates of the batch are run here, after both existence checks.
            DatabaseCalls.ExecuteQueries(statements);
            // Lets the caller see how many lines the batch stored.
            p_modelState.HashTable["ReturnValue"] = lines.Length;
        }

        /// <summary>The CollectLocation of the uploading computer, added the first time it uploads.</summary>
        private static Guid GetLocation(string computerName, DateTime now)
        {
            // With no name sent, the server's own machine name is used.
            if (string.IsNullOrEmpty(computerName))
                computerName = Environment.MachineName;
            Guid? location = DatabaseCalls.GenericFetchFirst<Guid?>(Sql.Builder.Append(
                "SELECT GUID FROM CollectLocation WHERE Location_Computer_Name = @0", computerName), false);
            if (location.HasValue)
                return location.Value;
            Guid newLocation = Guid.NewGuid();
            // This insert runs at once and on its own, not with the statements of the batch that
            // needs it.
            DatabaseCalls.ExecuteQuery(Sql.Builder.Append(
                @"INSERT INTO CollectLocation (GUID, Location_Computer_Name, Location_Date_Added, Location_Last_Start_Date, Location_Last_Check_In_Date)
                  VALUES (@0, @1, @2, @2, @2)", newLocation, computerName, now));
            return newLocation;
        }
    }
}
