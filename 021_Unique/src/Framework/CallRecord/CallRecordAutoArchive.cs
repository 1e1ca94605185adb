/*
 * Moves call records out of the database into one tab-separated text file per call day, zipped
 * under Archive\year\month, and reads those files back. ExecuteArchive reloads settings, creates
 * the working folders and returns archive rows whose day also exists in CallRecord back to
 * CallRecord. It then loads GUID-to-text lookups and walks each day from the earliest call date to
 * the end date, on one thread or in parallel. For each day, ArchiveDay writes the rows to a
 * uniquely named partial file, then DeleteDay deletes the day's rows and CommitFile moves and zips
 * the file within one transaction.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Text;
using Ionic.Zip;
using Unique.CoreBase;
using Unique.DTO.Model;
using Unique.Framework.SystemSetting.Data;
using Unique.Meta;
using Unique.Utilities;
using VendorMediaImportProjectDTOBasic = Unique.DTO.Table.VendorMediaImportProject.DTOBasic;
using VendorMediaImportProjectFileDTOBasic = Unique.DTO.Table.VendorMediaImportProjectFile.DTOBasic;

namespace Unique.Framework.CallRecord
{
    public class CallRecordAutoArchive
    {
        /// <summary>
        /// Most rows one delete statement in DeleteDay removes; the loop repeats until a statement
        /// removes none.
        /// </summary>
        private const int BATCH_COUNT = 10_000;
        /// <summary>
        /// Values read from the "Call Record Auto Archive" settings category; GetSettings supplies
        /// the defaults.
        /// </summary>
        private class CallRecordAutoArchiveSetting
        {
            public string FolderPath;
            public int CutOffDays;
            public bool ParallelProcessingEnabled;
            public int HoursPerIteration;
            public int MaxThreads;

        }
        /// <summary>
        /// Static, so shared by every instance; replaced at the start of each ExecuteArchive and
        /// otherwise loaded on first use through Setting.
        /// </summary>
        private static CallRecordAutoArchiveSetting m_Setting;
        private const string PARTIAL_FOLDER = "Partial";
        private const string DUPLICATE_FOLDER = "Duplicate";
        private const string ARCHIVE_FOLDER = "Archive";
        private const string DOTZIP = ".zip";
        private const string DOTTXT = ".txt";

        private static CallRecordAutoArchiveSetting Setting
        {
            get
            {
                if (m_Setting == null)
                {
                    GetSettings();
                }
                return m_Setting;
            }
        }

        public object get { get; private set; }

        /// <summary>
        /// Reads each setting with its fallback: 730 cut-off days, 10 hours per run, parallel
        /// processing on with 4 threads. The folder path has no fallback and is checked in
        /// ExecuteArchive.
        /// </summary>
        private static void GetSettings()
        {
            var settings = Unique.Framework.SystemSetting.Data.LoadActions.LoadByCategory("Call Record Auto Archive");
            CallRecordAutoArchiveSetting settings2 = new CallRecordAutoArchiveSetting();
            settings2.CutOffDays = settings.GetInt("Call Record Auto Archive Cut Off Days", 730);
            settings2.FolderPath = settings.GetString("Call Record Auto Archive Folder Path");
            settings2.HoursPerIteration = settings.GetInt("Call Record Auto Archive Hours Per Iteration", 10);
            settings2.ParallelProcessingEnabled = settings.GetBool("Call Record Auto Archive Parallel Processing Enabled", true);
            settings2.MaxThreads = settings.GetInt("Call Record Auto Archive Max Threads", 4);
            m_Setting = settings2;
        }

        /// <summary>
        /// Gives FolderPath\Partial\&lt;name&gt;.txt; the name carries a random suffix, so each
        /// call usually yields a new path.
        /// </summary>
        private string PartialFilePath(DateTime d, bool includeExtension = true)
        {
            string path = string.Join("\\", Setting.FolderPath, PARTIAL_FOLDER, PartialFileName(d));
            if (includeExtension) { path += DOTTXT; }
            return path;
        }
        /// <summary>
        /// Appends "_" and three random lowercase letters to FileName, so Y_M_D becomes something
        /// like Y_M_D_abc. The "_" keeps the name matching the pattern IsDayBeingProcessedAlready
        /// searches for.
        /// </summary>
        private string PartialFileName(DateTime d)
        {
            string p = FileName(d);
            Random r = new Random();
            char[] c = new char[3];
            for (int i = 0; i < c.Length; i++)
            {
                c[i] = (char)('a' + r.Next(26));
            }
            p = p + "_" + new string(c);
            return p;
        }
        /// <summary>
        /// Year, month and day joined by underscores with no zero padding, so month 3 gives "3",
        /// not "03"; this is the base of every partial and archive file name.
        /// </summary>
        private string FileName(DateTime d)
        {
            return string.Join("_", d.Year, d.Month, d.Day);
        }
        private string ArchiveTextFileName(DateTime d) { return FileName(d) + DOTTXT; }

        private string ArchiveZipFileName(DateTime d) { return FileName(d) + DOTZIP; }

        private string ArchiveTextFilePath(DateTime d)
        {
            return ArchiveFilePath(d, DOTTXT);
        }

        private string ArchiveZipFilePath(DateTime d)
        {
            return ArchiveFilePath(d, DOTZIP);
        }

        /// <summary>
        /// Archive\year\month\&lt;FileName&gt;&lt;extension&gt; under the configured folder; the
        /// text and zip paths differ only by extension.
        /// </summary>
        private string ArchiveFilePath(DateTime d, string extension)
        {
            return ArchiveFolderPath(d) + "\\" + FileName(d) + extension;
        }

        private string ArchiveFolderPath(DateTime d)
        {
            return string.Join("\\", Setting.FolderPath, ARCHIVE_FOLDER, d.Year, d.Month);
        }

        private string PartialFolderPath
        {
            get
            {
                return Setting.FolderPath + "\\" + PARTIAL_FOLDER;
            }
        }

        private string DuplicateFolderPath
        {
            get {
                return Setting.FolderPath + "\\" + DUPLICATE_FOLDER;
            }
        }
        /// <summary>
        /// Creates the Partial and Duplicate folders if missing (month folders under Archive are
        /// made in CommitFile), then moves overlapping archive rows back before any day is
        /// archived.
        /// </summary>
        private void InitialSetup()
        {
            if (!Directory.Exists(PartialFolderPath))
            {
                Directory.CreateDirectory(PartialFolderPath);
            }
            if (!Directory.Exists(DuplicateFolderPath))
            {
                Directory.CreateDirectory(DuplicateFolderPath);
            }
            MoveOverlappingArchiveRecordsToCallRecord();
        }

        /// <summary>
        /// Finds CallRecordArchive rows whose call date, by day, matches some CallRecord row, and
        /// moves each one back by inserting it into CallRecord and then deleting it from the
        /// archive table.
        /// </summary>
        private void MoveOverlappingArchiveRecordsToCallRecord()
        {
            try
            {

                using (var db = NPocoHelper.GetDefaultDatabase(true))
                using (var db2 = NPocoHelper.GetDefaultDatabase(true))
                {
                    // Rows are enumerated from db2 while inserts and deletes run on db inside db's
                    // transactions.
                    var rows = db2.Query<CallRecordInsertableDTO>(@"select * from CallRecordArchive cra with (nolock) where exists (select * from CallRecord cr where convert(date,cr.Call_Date) = convert(date,cra.Call_Date))");
                    try
                    {
                        int batch = 0;

                        foreach (var r in rows)
                        {
                            // A transaction opens at the first row of each batch; batch counts the
                            // rows moved since then.
                            if (batch == 0)
                            {
                                db.BeginTransaction();
                            }
                            //NOTE: we do not write a copy to unique audit as records are only moved and therefore not being modified
                            db.Insert("CallRecord", "GUID", r);
                            db.Delete("CallRecordArchive", "GUID", r);
                            batch++;
                            // batch is incremented before this test, so it reaches 401 on the
                            // 401st row and each transaction commits 401 moved rows.
                            if (batch > 400)
                            {
                                db.CompleteTransaction();
                                batch = 0;
                            }
                        }
                        // Commits the last, shorter batch; when the row count is a multiple of
                        // 401, batch is 0 here and nothing is left open.
                        if (batch > 0) { db.CompleteTransaction(); }
                    }
                    catch (Exception ex)
                    {
                        // Rolls back only the current batch; batches already committed stay moved.
                        db.AbortTransaction();
                        throw ex;
                    }
                }
            }
            catch (Exception ex)
            {
                // Logged and rethrown, so ExecuteArchive fails before any day is archived.
                EventLogWriter.WriteExceptionToEventLogAsync(ex, "Call Record Auto Archive error", EventLogEntryType.Error);
                throw;
            }
        }

        /// <summary>
        /// Migration archives from CallRecordArchive, over the range from its earliest to its
        /// latest call date.
        /// </summary>
        public void ExecuteArchiveMigration(ModelState p_modelState)
        {
            ExecuteArchive(p_modelState, true);
        }

        /// <summary>
        /// Auto-archive archives from CallRecord, up to CutOffDays before now.
        /// </summary>
        public void ExecuteAutoArchive(ModelState p_modelState)
        {
            ExecuteArchive(p_modelState, false);
        }

        private void ExecuteArchive(ModelState p_modelState, bool isMigration)
        {
            // Reloads so this run uses current setting values rather than ones cached by an
            // earlier run.
            GetSettings();
            if (string.IsNullOrEmpty(Setting.FolderPath) || !Directory.Exists(Setting.FolderPath))
            {
                throw new Exception("Call Record Auto Archive Folder Path is invalid");
            }
            var sourceTable = isMigration ? "CallRecordArchive" : "CallRecord";
            InitialSetup();

            // Returns early on an empty source table, where min(Call_Date) below would be null.
            var callRecordDataIsPresent = NPocoHelper.DB.ExecuteScalar<bool>(@"select case when exists (select top 1 * from " + sourceTable + ") then cast (1 as bit) else cast (0 as bit) end");
            if (!(callRecordDataIsPresent))
            {
                return;
            }

            LoadGuidTranslations();

            var fdCallDate = isMigration ? "Call_Date" : "Call_Date";
            DateTime minCallDate = NPocoHelper.DB.ExecuteScalar<DateTime>("select min(" + fdCallDate + ") from " + sourceTable);
            DateTime maxDateTime = isMigration ? NPocoHelper.DB.ExecuteScalar<DateTime>("select max(" + fdCallDate + ") from " + sourceTable) : DateTime.Now.AddDays(-Setting.CutOffDays);
            // Whole days between the date parts. The loops run from 0 to totalDays inclusive, so
            // both end days are covered: a minimum on day 1 and an end on day 4 give totalDays 3
            // and process four days. In auto-archive the time of the cut-off is dropped, so the
            // whole cut-off day is included. A negative value, when the cut-off falls before the
            // earliest call, processes no day.
            int totalDays = (maxDateTime.Date - minCallDate.Date).Days;
            // One start time shared by every ShouldStop check in this run.
            DateTime processStartTime = DateTime.Now;
            if (Setting.ParallelProcessingEnabled)
            {
                ParallelProcessArchive(minCallDate, totalDays, processStartTime, isMigration, sourceTable);
            }
            else
            {
                SingleThreadArchive(minCallDate, totalDays, processStartTime, isMigration, sourceTable);
            }
        }

        /// <summary>
        /// Walks the days in order on one connection. An error on any day is logged and rethrown,
        /// which ends the run; days already done stay archived.
        /// </summary>
        private void SingleThreadArchive(DateTime minCallDate, int totalDays, DateTime processStartTime, bool isMigration, string sourceTable)
        {
            try
            {
                using (var db = NPocoHelper.GetDefaultDatabase(true))
                {
                    for (int i = 0; i <= totalDays; i++)
                    {
                        if (ShouldStop(processStartTime)) { return; }
                        ArchiveDay(minCallDate.AddDays(i), processStartTime, db, isMigration, sourceTable);
                    }
                }
            }
            catch (Exception ex)
            {
                EventLogWriter.WriteExceptionToEventLogAsync(ex, "Call Record Auto Archive error", EventLogEntryType.Error);
                throw;
            }
        }

        /// <summary>
        /// Runs days concurrently with at most MaxThreads workers, each day on its own connection.
        /// An error on one day is logged and swallowed so other days continue. Once ShouldStop is
        /// true, state.Stop keeps new iterations from starting.
        /// </summary>
        private void ParallelProcessArchive(DateTime minCallDate, int totalDays, DateTime processStartTime, bool isMigration, string sourceTable)
        {
            System.Threading.Tasks.Parallel.For(0, totalDays + 1, new System.Threading.Tasks.ParallelOptions { MaxDegreeOfParallelism = Setting.MaxThreads },
                (d, state) =>
                {
                    if (ShouldStop(processStartTime))
                    {
                        state.Stop();
                        return;
                    }
                    try
                    {
                        using (var db = NPocoHelper.GetDefaultDatabase(true))
                        {
                            ArchiveDay(minCallDate.AddDays(d), processStartTime, db, isMigration, sourceTable);
                        }
                    }
                    catch (Exception ex)
                    {
                        EventLogWriter.WriteExceptionToEventLogAsync(ex, "Call Record Auto Archive (parallel process)", EventLogEntryType.Error);
                    }
                });
        }

        /// <summary>
        /// Skips the day when time is up, when a zip or text archive for it already exists, or when
        /// a recent partial file shows another run working on it. A day that yields no rows leaves
        /// no file and deletes nothing.
        /// </summary>
        private void ArchiveDay(DateTime callRecordDay, DateTime processStartTime, Unique.Lib.NPoco.Database db, bool isMigration, string sourceTable)
        {
            if (ShouldStop(processStartTime)
                || File.Exists(ArchiveZipFilePath(callRecordDay))
                || File.Exists(ArchiveTextFilePath(callRecordDay))
                || IsDayBeingProcessedAlready(callRecordDay))
            {
                return;
            }
            var fdCallDate = isMigration ? "Call_Date" : "Call_Date";
            // Compares the date part of the call date, so every call of the day, whatever its
            // time, goes into one file.
            var rows = db.Query<Dictionary<string, object>>(string.Format("select * from " + sourceTable + " where cast({0} as date) = @0", fdCallDate), callRecordDay.Date);
            /* IMPLEMENTATION SUB NOTE */
            //because all source records can have different fields with data i.e. some fields are blank etc you need to:
            //- look through for the first row that has data and therefore create the column order and headers in the text file
            //- importing such a text file then requires a defined column import i.e. we need to process other records that have extra headers 
            //- we have currently left the code for getting column header order
            bool writeHeader = true;
            bool writeHeaderAttempt = true;

            // A fresh copy of the fixed order each call, since columns found only in the rows are
            // appended to it below.
            var cols = GetColumnOrder();
            string partialFilePath = PartialFilePath(callRecordDay);
            // The writer is closed when this block ends, before DeleteDay moves the file.
            using (StreamWriter file = new StreamWriter(partialFilePath))
            {
                bool first = false;
                foreach (var row in rows)
                {
                    if (!first)
                    {
                        first = true; 
                    }


                    // Stopping partway through a day deletes the partial file, so no source rows
                    // of that day are removed.
                    if (ShouldStop(processStartTime))
                    {
                        AbandonPartialFile(partialFilePath, file);
                        return;
                    }
                    // The row's extra keys are added after the fixed columns in the row's own
                    // order; writeHeaderAttempt limits this to the first row whose column count
                    // differs.
                    if (writeHeaderAttempt && cols.Count != row.Count)
                    {
                        cols.AddRange(row.Keys.Where(k => !cols.Any(c => c == k)));
                        writeHeaderAttempt = false;
                    }
                    ProcessRow(ref writeHeader, cols, row, file);
                }
                if (!first)
                {
                    AbandonPartialFile(partialFilePath, file);
                    return;
                }
            }

            // Reached only after at least one row was written and the file closed.
            DeleteDay(callRecordDay, db, partialFilePath, sourceTable, fdCallDate);
        }

        /// <summary>
        /// Closes the writer first so its open handle does not block the delete.
        /// </summary>
        private static void AbandonPartialFile(string partialFilePath, StreamWriter file)
        {
            file.Close();
            File.Delete(partialFilePath); //abandon delete the partial file
        }

        /// <summary>
        /// Deletes the day's rows in batches and commits the file, both within one transaction, so
        /// the deletes stand only if CommitFile returns.
        /// </summary>
        private void DeleteDay(DateTime callRecordDay, Unique.Lib.NPoco.Database db, string partialFilePath, string sourceTable, string fdCallDate)
        {
            using (var x = db.GetTransaction())
            {
                // Starts true, so a failure inside the delete loop, before the check below runs,
                // removes no archive file that may belong to another run.
                bool archiveExisted = true;
                try
                {
                    int batchRowUpdateCount = 0;
                    do
                    {
                        // Each statement removes at most BATCH_COUNT rows of the day; 25,000 rows
                        // take statements removing 10,000, 10,000 and 5,000, then one removing
                        // none that ends the loop.
                        batchRowUpdateCount = db.Execute(string.Format(@"delete top({0}) from {1} where cast({2} as date) = @0", BATCH_COUNT.ToString(), sourceTable, fdCallDate), callRecordDay.Date);
                    }
                    while (batchRowUpdateCount > 0);
                    // The file is committed before the transaction completes. If moving or zipping
                    // throws, the deletes roll back and the partial and archive files are removed.
                    archiveExisted = File.Exists(ArchiveZipFilePath(callRecordDay)) || File.Exists(ArchiveTextFilePath(callRecordDay));
                    CommitFile(partialFilePath, callRecordDay);
                    x.Complete();
                }
                catch (Exception ex)
                {
                    DeleteFileIfPresent(partialFilePath);
                    if (!archiveExisted)
                    {
                        DeleteFileIfPresent(ArchiveTextFilePath(callRecordDay));
                        DeleteFileIfPresent(ArchiveZipFilePath(callRecordDay));
                    }
                    throw ex;
                }
            }
        }

        private void DeleteFileIfPresent(string fileName)
        {
            if (File.Exists(fileName))
            {
                File.Delete(fileName);
            }
        }

        /// <summary>
        /// A day counts as in progress if any partial file for it was last written less than two
        /// days before now. TimeSpan.Days truncates, so an age of 47 hours gives 1 and matches,
        /// while 48 hours gives 2 and does not. The check runs before this run creates its own
        /// partial file.
        /// </summary>
        private bool IsDayBeingProcessedAlready(DateTime day)
        {
            DateTime hourAgo = DateTime.Now;

            foreach (var file in Directory.GetFiles(PartialFolderPath, FileName(day) + "_*"))
            {
                if ((hourAgo - File.GetLastWriteTime(file)).Days <= 1)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Moves the partial file into Archive\year\month, zips it there at the highest compression
        /// level with the entry at the zip's root, then deletes the text copy so only the zip
        /// remains.
        /// </summary>
        private void CommitFile(string partialFilePath, DateTime day)
        {
            var archiveFolderPath = ArchiveFolderPath(day);
            if (!Directory.Exists(archiveFolderPath)) { Directory.CreateDirectory(archiveFolderPath); }
            var archiveTextFilePath = ArchiveTextFilePath(day);
            var archiveZipFilePath = ArchiveZipFilePath(day);
            // Another run has already committed this day. The partial file goes to the Duplicate
            // folder under its random name and the method returns normally, so the caller still
            // completes the delete and this run's rows remain only in that file.
            if (File.Exists(archiveTextFilePath) || File.Exists(archiveZipFilePath))
            {
                File.Move(partialFilePath, DuplicateFolderPath + "\\" + Path.GetFileName(partialFilePath));
                return;
            }
            File.Move(partialFilePath, archiveTextFilePath);

            using (ZipFile zip = new ZipFile(ArchiveZipFilePath(day)))
            {
                zip.CompressionLevel = Ionic.Zlib.CompressionLevel.Level9;
                zip.AddFile(archiveTextFilePath, string.Empty);
                zip.Save();
            }
            File.Delete(archiveTextFilePath);

        }
        /// <summary>
        /// Dictionary that also carries the header caption used for a lookup column's translated
        /// values.
        /// </summary>
        private class CaptionDictionary<TKey, TValue> : Dictionary<TKey, TValue>
        {
            public string Caption;
        }
        /// <summary>
        /// Maps a GUID column name to its GUID-to-text dictionary. Translate and Caption index by
        /// column name directly and throw for an unregistered column, so ProcessRow tests
        /// IsLookupColumn first. An unknown GUID, or null text, translates to an empty string.
        /// </summary>
        private class GuidTranslationHelper
        {
            private Dictionary<string, CaptionDictionary<Guid, string>> m_dict = new Dictionary<string, CaptionDictionary<Guid, string>>();

            public void AddToIndex(string p_ColName, CaptionDictionary<Guid, string> p_dict)
            {
                m_dict.Add(p_ColName, p_dict);
            }
            public string Translate(string p_ColName, Guid p_Guid)
            {
                string val;
                m_dict[p_ColName].TryGetValue(p_Guid, out val);
                return val ?? string.Empty;
            }

            public bool IsLookupColumn(string p_ColName)
            {
                return m_dict.ContainsKey(p_ColName);
            }

            public string Caption(string col)
            {
                return m_dict[col].Caption;
            }
        }

        /// <summary>
        /// Writes one tab-separated line for the record, preceded by a header line while
        /// writeHeader is true, and clears the caller's flag through ref. Plain columns give the
        /// raw value under the column name. Lookup columns give translated text under the
        /// dictionary caption, and their raw GUIDs go in a trailing block under the column names.
        /// For columns Call_Date and SiteGUID the header is "Call_Date\tSite\tSiteGUID\t"; every
        /// field, the last included, is followed by a tab.
        /// </summary>
        private void ProcessRow(ref bool writeHeader, List<string> colWriteOrder, Dictionary<string, object> rec, StreamWriter file)
        {
            StringBuilder headers = null;
            StringBuilder headers_guids = null;
            if (writeHeader)
            {
                headers = new StringBuilder();
                headers_guids = new StringBuilder();
            }
            StringBuilder data = new StringBuilder();
            var data_guids = new StringBuilder();
            foreach (var col in colWriteOrder)
            {
                if (GuidTranslation.IsLookupColumn(col))
                {
                    data.Append(EscapeTab(GuidTranslation.Translate(col, GuidHelper.ObjectToGuid(rec[col]))));
                    data.Append("\t");
                    data_guids.Append(rec[col]);
                    data_guids.Append("\t");
                    if (writeHeader)
                    {
                        headers.Append(GuidTranslation.Caption(col));
                        headers.Append("\t");
                        headers_guids.Append(col);
                        headers_guids.Append("\t");
                    }
                }
                else
                {
                    data.Append(EscapeTab(rec[col]));
                    data.Append("\t");
                    if (writeHeader)
                    {
                        headers.Append(col);
                        headers.Append("\t");
                    }
                }
            }
            data.Append(data_guids);
            if (writeHeader)
            {
                headers.Append(headers_guids);
                file.WriteLine(headers);
                writeHeader = false;
            }
            file.WriteLine(data);
        }

        /// <summary>
        /// Replaces each tab with eight spaces so a value cannot add a column to the tab-separated
        /// line.
        /// </summary>
        private static string EscapeTab(string s)
        {
            return s.Replace("\t", new string(' ', 8));
        }

        /// <summary>
        /// Database nulls become empty fields; other values are converted to text and then escaped.
        /// </summary>
        private static string EscapeTab(object s)
        {
            if (s == DBNull.Value) { return string.Empty; }
            return EscapeTab(StringManip.ObjectToString(s));
        }

        /// <summary>
        /// Hours are truncated before comparing, so with HoursPerIteration 10 the run stops once 11
        /// full hours have passed; a shutdown signal stops it at the next check.
        /// </summary>
        private bool ShouldStop(DateTime processStartTime)
        {
            return (int)(DateTime.Now - processStartTime).TotalHours > Setting.HoursPerIteration || Unique.Meta.Process.DbCancel.ShuttingDown;
        }

        /// <summary>
        /// Returns a new list on each call because ArchiveDay appends extra columns to it.
        /// </summary>
        private List<string> GetColumnOrder()
        {
            return new[] { "Call_Date", "Call_Type", "Called_Number", "Extension", "Commercial_Number", "Auth_Code", "Country", "State", "City", "Trunk", "Cost", "Duration", "Extension_Updated", "Foreign_Currency", "Cell_Phone_Imported", "Call_Duration", "Minutes", "Year_Month", "IsBilled", "Date_Called", "Is_Priced", "BACGUID", "BASGUID", "OrgGUID", "SiteGUID", "SwitchGUID", "BilledHistoryGUID", "VendorMediaImportProjectGUID", "VendorMediaImportPrjFileGUID", "SubscriberGUID", "BillingRunGUID", "CustomerCodeGUID", "GUID", "VendorMediaImportPrjGroupGUID" }.ToList();
        }

        /// <summary>
        /// Rebuilt by LoadGuidTranslations in each ExecuteArchive before any day is written;
        /// parallel workers only read it.
        /// </summary>
        private GuidTranslationHelper GuidTranslation;

        /// <summary>
        /// Loads every row of each referenced table into memory and registers it under the GUID
        /// column it resolves; the last argument to FetchDictionary becomes that column's header
        /// caption.
        /// </summary>
        private void LoadGuidTranslations()
        {
            GuidTranslation = new GuidTranslationHelper();
            GuidTranslation.AddToIndex("BACGUID", FetchDictionary<DTO.Table.BillingAccount.DTOBasic>(@"select GUID, Account_Number from BillingAccount", x => x.GUID, x => x.AccountNumber, "Account_Number"));
            GuidTranslation.AddToIndex("BASGUID", FetchDictionary<DTO.Table.BilledAssignment.DTOBasic>(@"select GUID, Item_Number_or_Name from BilledAssignment", x => x.GUID, x => x.ItemNumberorName, "Item_Number_or_Name"));
            GuidTranslation.AddToIndex("OrgGUID", FetchDictionary<DTO.Table.OrgData.DTOBasic>(@"select GUID, Organization_Name from OrgData", x => x.GUID, x => x.OrganizationName, "Organization_Name"));
            GuidTranslation.AddToIndex("SiteGUID", FetchDictionary<DTO.Table.Site.DTOBasic>(@"select GUID, Site from Site", x => x.GUID, x => x.Site, "Site"));
            GuidTranslation.AddToIndex("SwitchGUID", FetchDictionary<DTO.Table.Switch.DTOBasic>(@"select GUID, Switch_Name from Switch", x => x.GUID, x => x.SwitchName, "Switch_Name"));
            GuidTranslation.AddToIndex("BilledHistoryGUID", FetchDictionary<DTO.Table.BilledHistory.DTOBasic>(@"select GUID, Bill_To_Date from BilledHistory", x => x.GUID, x => x.BillToDate.ToShortDateString(), "Bill_To_Date"));
            
            GuidTranslation.AddToIndex("VendorMediaImportProjectGUID", FetchDictionary<VendorMediaImportProjectDTOBasic>(@"select GUID, Import_Name from VendorMediaImportProject", x => x.GUID, x => x.ImportName, "Import_Name"));
            GuidTranslation.AddToIndex("VendorMediaImportPrjFileGUID", FetchDictionary<VendorMediaImportProjectFileDTOBasic>(@"select GUID, File_Name from VendorMediaImportProjectFile", x => x.GUID, x => x.FileName, "File_Name"));
            // The label falls back from full name to email, then user name, then the GUID itself,
            // so every subscriber gets a non-empty label.
            GuidTranslation.AddToIndex("SubscriberGUID", FetchDictionary<DTO.Table.SubscriberMain.DTOBasic>(@"select * from SubscriberMain", x => x.GUID, (x) =>
            {
                string s = "";
                if (!string.IsNullOrWhiteSpace(x.FirstName) || !string.IsNullOrWhiteSpace(x.LastName))
                {
                    s = (x.FirstName + " " + x.LastName).Trim();
                }
                else if (!string.IsNullOrWhiteSpace(x.EmailAddress))
                {
                    s = x.EmailAddress;
                }
                else if (!string.IsNullOrWhiteSpace(x.UserName))
                {
                    s = x.UserName;
                }
                else
                {
                    s = x.GUID.ToString();
                }
                return s;
            }, "Subscriber"));

            GuidTranslation.AddToIndex("BillingRunGUID", FetchDictionary<DTO.Table.BillingPeriod.DTOBasic>(@"select * from BillingPeriod", x => x.GUID, (x) => (x.BillingStartDate.ToShortDateString() + " to " + x.BillingEndDate.ToShortDateString()), "Billing Period"));
            GuidTranslation.AddToIndex("CustomerCodeGUID", FetchDictionary<DTO.Table.BillingCustomerCode.DTOBasic>(@"select GUID, Customer_Code from BillingCustomerCode", x => x.GUID, x => x.CustomerCode, "Customer_Code"));
        }

        /// <summary>
        /// Runs the query and turns each record into a GUID key and a text value; for a repeated
        /// key the first value is kept.
        /// </summary>
        private CaptionDictionary<Guid, string> FetchDictionary<T>(string query, Func<T, Guid> key, Func<T, string> val, string caption)
        {
            var recs = NPocoHelper.DB.Query<T>(query);
            CaptionDictionary<Guid, string> dict = new CaptionDictionary<Guid, string> { Caption = caption };
            foreach (var rec in recs)
            {
                var k = key(rec);
                if (!dict.ContainsKey(k))
                {
                    dict.Add(k, val(rec));
                }
            }
            return dict;
        }

        /// <summary>
        /// Reads FromDate from the model state and hands the day's archive back in
        /// HashTable["ReturnValue"].
        /// </summary>
        public void GetArchive(ModelState p_modelState)
        {
            DateTime day = p_modelState.GetValueFromHash<DateTime>("FromDate");
            var archiveData = GetArchiveFileData(day);
            p_modelState.HashTable["ReturnValue"] = archiveData;
        }

        /// <summary>
        /// Looks for the zip, then the text file, for the day; if both exist, the text file wins
        /// because it is read last. With neither, FileData stays null and IsFound is false.
        /// </summary>
        public CallRecordArchiveData GetArchiveFileData(DateTime day)
        {
            CallRecordArchiveData archiveData = new CallRecordArchiveData();
            var archiveZipFilePath = ArchiveZipFilePath(day);
            if (File.Exists(archiveZipFilePath))
            {
                archiveData.IsZip = true;
                archiveData.FileName = ArchiveZipFileName(day);
                archiveData.FileData = File.ReadAllBytes(archiveZipFilePath);
            }
            var archiveFilePath = ArchiveTextFilePath(day);
            if (File.Exists(archiveFilePath))
            {
                archiveData.IsZip = false;
                archiveData.FileName = ArchiveTextFileName(day);
                archiveData.FileData = File.ReadAllBytes(archiveFilePath);
            }
            return archiveData;
        }
    }
}
