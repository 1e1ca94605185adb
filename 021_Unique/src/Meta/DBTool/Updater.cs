/*
 * Compares schema metadata with a SQL Server database, turns the differences into SQL command
 * scripts, and optionally runs them in a fixed phase order while recording each command's result.
 * The connection-string Run temporarily overrides the global DAO connection string and merges the
 * new storage with any schema metadata already stored. It then repeats compare-and-update passes,
 * up to three, while a pass asks for a full recompare. After that it rebuilds stored procedures,
 * merges metadata, runs secondary database updates and restores the previous override. Each pass's
 * SyntaxList and RiskyChangesList are appended to per-instance histories that AllSyntaxLists
 * exposes.
 */
using System;
using Unique.Utilities;
using System.Text;
using Unique.DBCommandTools;
using Unique.Lib.NPoco;
using Unique.DTO.Table.SystemMetadataMain;
using Unique.Utilities.Progress;
using Unique.Lib.Model.Display;
using Unique.Meta.Util;
using System.Collections.Generic;
using System.Linq;
using Unique.Meta.Engine;
using Unique.CoreBase.Data;
using Unique.PostORMLibrary.Helpers;
using Unique.Meta.Def;
using Unique.CoreBase.Schema;
using System.Data.SqlClient;
using Unique.CoreBase;
using System.Data;
using Unique.CoreBase.Root;
using DAOCore = Unique.CoreBase.Root.DAOCore;

namespace Unique.Meta.DBTool
{
    public class Updater
    {
        /// <summary>
        /// Both progress events are invoked without null checks throughout, so callers subscribe
        /// before calling Run.
        /// </summary>
        public event ProgressUpdate OnProgressUpdate;
        public event ProgressComplete OnProgressComplete;
        public event SecondaryUpdater.RunBeforeRepairs SecondaryBeforeRepairs;
        public event SecondaryUpdater.RunAfterRepairs SecondaryAfterRepairs;

        /// <summary>
        /// Import id passed to table-delete loading and to the internal metadata merge.
        /// </summary>
        internal Guid? _importGuid = null;
        /// <summary>
        /// When false, commands are still built and recorded but HandleChange executes nothing, so
        /// every record stays Pending.
        /// </summary>
        private bool _RunCmdsInDb = true;
        /// <summary>
        /// Set on the third pass; once true, the loop ends after that pass.
        /// </summary>
        private bool _finalComparison = false;
        /// <summary>
        /// One inner list per call of UpdateDatabaseWithDbCommands, so three passes give three
        /// entries in each history.
        /// </summary>
        private List<List<DbToolSQLSyntax>> _InstancesSyntaxList = new List<List<DbToolSQLSyntax>>();
        private List<List<DbToolSQLSyntax>> _InstancesRiskyChangesList = new List<List<DbToolSQLSyntax>>();
        /// <summary>
        /// Holds every non-blank script piece sent to the database; cleared at the start of each
        /// recompare pass, so GetRawSyntax shows only the latest pass.
        /// </summary>
        private StringBuilder _SqlTextForDebugging = new StringBuilder();
        private DTOBasic _TableViewDeletes;
        /// <summary>
        /// Once set by a rename-dependency error, it blocks every later recompare request for the
        /// life of this instance.
        /// </summary>
        private bool _DependencyErrorThrown = false;
        /// <summary>
        /// Run in a cleanup phase after the finalize queries when non-empty; cleared at the start
        /// of each recompare pass.
        /// </summary>
        private List<SyntaxBuilder> _CmdsToRetryAfterAll = new List<SyntaxBuilder>();
        /// <summary>
        /// Collects rename records from commands that ran without a fatal error, across all passes,
        /// and is handed to the metadata merge.
        /// </summary>
        private List<RenameDbSchema> _RenamesDuringSession = new List<RenameDbSchema>();
        /// <summary>
        /// Replaced with new lists at the start of each comparison pass.
        /// </summary>
        public List<DbToolSQLSyntax> SyntaxList;
        public List<DbToolSQLSyntax> RiskyChangesList;

        internal DbUtil _DbUtil { get; set; }

        /// <summary>
        /// Saved before the connection-string Run replaces the global override, and restored at its
        /// end.
        /// </summary>
        private string m_OldOverridenConnString { get; set; }

        //A bit confusing at first glance.  This is to handle the weird last comparison that can show up for shwo,
        //so don't assume that once _finalComparison is false, it has seen absolutely everything.
        private bool _DoFullRecompare;

        /// <summary>
        /// Overwritten by each comparison pass, so it holds the renames found by the latest one.
        /// </summary>
        public Dictionary<string, string> AllRenamedTablesFromMetadata;

        /// <summary>
        /// Reads the optional "UpdateDb" flag, the required "MetadataList" and the optional
        /// "FileImportDictionary" from the model state; does a single comparison with no recompare
        /// loop and always returns true.
        /// </summary>
        public bool Run(Unique.Utilities.ModelState ms)
        {
            if (ms.HashTable.ContainsKey("UpdateDb")) _RunCmdsInDb = (bool)ms.HashTable["UpdateDb"];


            DatabaseProperties tableChanges = CompareDatabaseWithSchemaMetadata(ms);

            if (_RunCmdsInDb)
            {
                // CompareDatabaseWithSchemaMetadata stored the utility under "Utility", so this
                // reads back the same instance.
                _DbUtil = (DbUtil)ms.HashTable["Utility"];
                UpdateDatabaseWithDbCommands(tableChanges);
            }

            OnProgressComplete();

            return true;
        }

        /// <summary>
        /// Returns true when a command in the final pass threw, since that flag is reset at the
        /// start of every pass. A null version skips the version row, while the empty default
        /// writes the product version.
        /// </summary>
        public bool Run(string connString, MetaJSONStorage storage, bool updateDatabase, string version = "", bool secondaryDatabase = false)
        {
            _secondaryDb = secondaryDatabase;
            _RunCmdsInDb = updateDatabase;
            NonCombinedStorage = storage;

            // Must come before any comparison, because GetDbUtility reads the override set here.
            BuildDbUtilityWithCustomConnectionString(connString);

            _VersionExplicit = version;
            var combinedStorage = GetMergedSchemaStorage(storage);

            OnProgressUpdate(1, DBSTARTCOMPARISON + ": " + _DbUtil.DatabaseName, 0, null);
            CompareAndUpdateLoop(combinedStorage);

            UpdateStoredProcedures();
            // Runs after stored procedures, and only when the merge flag is set and commands were
            // executed.
            MergeMetadata(combinedStorage);

            SecondaryDatabaseUpdates = SecondaryUpdater.DoAdditionalDatabaseUpdates(this);

            DAOCore.DAOSettings.OverrideConnectionString = m_OldOverridenConnString;

            return _UpdateHasSqlErrors;
        }

        /// <summary>
        /// Returns the first entry whose category is RelationshipObject, or null when there is
        /// none.
        /// </summary>
        private DTOBasic GetChangesObjectInSchemaList(MetaJSONStorage allSchemaStorage)
        {
            for (int i = 0; i < allSchemaStorage.PrimaryList.Count; i++)
            {
                if (allSchemaStorage.PrimaryList[i].MetadataCategory == (byte)SystemMetadataCategory.RelationshipObject)
                {
                    return allSchemaStorage.PrimaryList[i];
                }
            }
            return null;
        }

        /// <summary>
        /// Lets derived and secondary updaters raise this instance's events.
        /// </summary>
        internal void ProgressUpdateFromDerived(int value, string description, int maxValue)
        {
            OnProgressUpdate(value, description, maxValue, null);
        }
        internal void ProgressCompleteFromDerived()
        {
            OnProgressComplete();
        }

        internal MetaJSONStorage NonCombinedStorage { get; set; }
        public string MainDatabaseName
        {
            get
            {
                return _DbUtil.DatabaseName;
            }
        }

        private bool _secondaryDb { get; set; }
        private string _VersionExplicit { get; set; }

        /// <summary>
        /// Passes the renames made during the session so the stored metadata can follow renamed
        /// objects.
        /// </summary>
        internal virtual void MergeMetadata(MetaJSONStorage storage)
        {
            if (_MergeAfterDbUpdate == true && _RunCmdsInDb == true)
            {
                MetaDB mData = MetaDB.NewInternal("(Internal Metadata Update)", _importGuid);
                mData.MergeStorage(storage, false, false, OnProgressUpdate, null, _RenamesDuringSession);
            }

        }

        internal void RunSecondaryAfterRepair()
        {
            SecondaryAfterRepairs();
        }

        internal void RunSecondaryBeforeRepair()
        {
            SecondaryBeforeRepairs();
        }

        /// <summary>
        /// Trace: pass 1 and pass 2 each request a recompare, so the loop continues; pass 3 sets
        /// _finalComparison, and the loop stops however that pass ends. A pass that requests
        /// nothing stops it earlier.
        /// </summary>
        private void CompareAndUpdateLoop(MetaJSONStorage allSchemaRelatedStorage)
        {
            int numLoops = 0;
            do
            {
                numLoops++;
                if (numLoops == 3) _finalComparison = true; //Third time the charm, just running to see if we've missed anything else.  Ignore WHTS with conflicting changes below.
                CompareAndUpdateFromSchemaObject(allSchemaRelatedStorage);
            }
            while (_DoFullRecompare == true && _finalComparison == false);
        }

        public Dictionary<string, SecondaryDatabaseUpdateResult> SecondaryDatabaseUpdates { get; set; }

        public Dictionary<string, List<List<DbToolSQLSyntax>>> AllSyntaxLists
        {
            get
            {
                return CombineAllSyntax();
            }
        }

        /// <summary>
        /// Keys the main database first, then each secondary result; Dictionary.Add throws if two
        /// databases share a name. Returns an empty dictionary when no database utility exists yet.
        /// </summary>
        private Dictionary<string, List<List<DbToolSQLSyntax>>> CombineAllSyntax()
        {
            Dictionary<string, List<List<DbToolSQLSyntax>>> retVal = new Dictionary<string, List<List<DbToolSQLSyntax>>>();

            if (_DbUtil != null)
            {
                retVal.Add(_DbUtil.DatabaseName, _InstancesSyntaxList);

                if (SecondaryDatabaseUpdates != null)
                {
                    for (int i = 0; i < SecondaryDatabaseUpdates.Count(); i++)
                    {
                        var updateResult = SecondaryDatabaseUpdates.ElementAt(i);
                        retVal.Add(updateResult.Key, updateResult.Value.SecondaryUpdater._InstancesSyntaxList);
                    }
                }
            }
            return retVal;
        }

        public static string DBSTARTCOMPARISON = "Beginning Comparison on database";
        public static string ANOTHERCOMPARISONMESSAGE = "Another full database comparison is needed.  Running again...";
        private void CompareAndUpdateFromSchemaObject(MetaJSONStorage allSchemaRelatedStorage)
        {
            // Later passes clear retry commands and debug text left by the previous pass before
            // comparing again.
            if (_DoFullRecompare)
            {
                OnProgressUpdate(1, ANOTHERCOMPARISONMESSAGE, 0, null);
                ResetPropertiesForSecondaryComparison();
            }

            MetadataToDatabaseCompare dbCompareToMetadata = new MetadataToDatabaseCompare(allSchemaRelatedStorage, _secondaryDb, OnProgressUpdate);
            dbCompareToMetadata.DoComparison(_DbUtil);

            AllRenamedTablesFromMetadata = dbCompareToMetadata.AllTableRenames;

            DatabaseProperties dbChanges = dbCompareToMetadata.GetDbChanges();
            var existingTableNames = dbCompareToMetadata.AllExistingTableNames;
            // Deleted tables are loaded against the current table names so the delete commands
            // match what exists.
            dbChanges.LoadTableDeletes(dbCompareToMetadata.GetDeletedTables(), existingTableNames, _importGuid);

            SyntaxList = new List<DbToolSQLSyntax>();
            RiskyChangesList = new List<DbToolSQLSyntax>();

            if (dbChanges == null)
            {
                OnProgressUpdate(1, "There are no database changes.", 0, null); // Reset progress bar
            }
            else
            {
                if (dbCompareToMetadata.PrecheckErrorsFound)
                {
                    // Precheck problems stop the whole run before any command is executed.
                    throw new Exception(dbCompareToMetadata.PrecheckErrorMessages);
                }
                else
                {
                    if (ClientCancelled() == false)
                    {
                        UpdateDatabaseWithDbCommands(dbChanges);
                    }
                    else
                    {
                        OnProgressUpdate(1, "Process Cancelled by User!", 0, null);

                        // A cancel stops the run with an exception instead of returning, so later
                        // steps such as stored procedures and merge do not run.
                        throw new UniqueException("Cancelled by user");
                    }
                }
            }
        }

        /// <summary>
        /// Hook for derived classes; the base class never cancels.
        /// </summary>
        internal virtual bool ClientCancelled()
        {
            return false;
        }

        private bool _UpdateHasSqlErrors { get; set; }
        /// <summary>
        /// Runs each change group in order and records every command. Views are dropped first and
        /// rebuilt from dependency order after the table, column, index and deletion phases, so
        /// they are created against the final table shapes. Resetting _DoFullRecompare here means
        /// only commands in this pass can request another pass.
        /// </summary>
        private void UpdateDatabaseWithDbCommands(DatabaseProperties changesDb)
        {
            _DoFullRecompare = false;
            _UpdateHasSqlErrors = false;
            // Stays empty when only gathering changes, so progress messages carry no updating
            // prefix.
            string progressMessage = string.Empty;

            if (_RunCmdsInDb)
            {
                progressMessage = "***UPDATING DATABASE -- ";
                OnProgressUpdate(0, "***UPDATING DATABASE***", 0, false); // Reset progress bar
            }
            else
            {
                OnProgressUpdate(0, "GATHERING DATABASE CHANGES", 0, null); // Reset progress bar
            }


            OnProgressUpdate(0, progressMessage + "Removing Existing Views", changesDb.DeleteViews.Count(), null);

            // Each group is wrapped in a HashSet, so builders that compare equal run only once per
            // phase.
            HashSaveSyntaxToTableAndRun(new HashSet<SyntaxBuilder>(changesDb.DeleteViews));

            OnProgressUpdate(0, progressMessage + "System Files", changesDb.AlterDatabases.Count(), null);

            HashSaveSyntaxToTableAndRun(new HashSet<SyntaxBuilder>(changesDb.AlterDatabases));

            OnProgressUpdate(0, progressMessage + "Running Beginning Queries", changesDb.BeginningQueries.Count(), null);

            HashSaveSyntaxToTableAndRun(new HashSet<SyntaxBuilder>(changesDb.BeginningQueries));

            OnProgressUpdate(0, progressMessage + "Adding Missing Tables", changesDb.NewTables.Count(), null);

            HashSaveSyntaxToTableAndRun(new HashSet<SyntaxBuilder>(changesDb.NewTables));

            OnProgressUpdate(0, progressMessage + "Foreign Key Updates 1", 0, null);

            // Hands the new-table scripts to the utility, whose FKAlterTablesHash is run below
            // after every new table has been created.
            _DbUtil.ParseTableAndConstraintQueries(changesDb.NewTables);

            OnProgressUpdate(0, progressMessage + "Foreign Key Updates 2", _DbUtil.FKAlterTablesHash.Count(), null);

            HashSaveSyntaxToTableAndRun(new HashSet<SyntaxBuilder>(_DbUtil.FKAlterTablesHash));

            OnProgressUpdate(0, progressMessage + "Constraint Updates", changesDb.AlterTables.Count(), null);

            HashSaveSyntaxToTableAndRun(new HashSet<SyntaxBuilder>(changesDb.AlterTables));


            // Hook point where every new table and altered column already exists but indexes have
            // not been built yet.
            AfterTablesAndColumnsExist();


            OnProgressUpdate(0, progressMessage + "Index Updates", changesDb.CreateIndexes.Count(), null);

            HashSaveSyntaxToTableAndRun(new HashSet<SyntaxBuilder>(changesDb.CreateIndexes));

            OnProgressUpdate(0, progressMessage + "Removing Legacy Tables", changesDb.DeleteTables.Count(), null);

            HashSaveSyntaxToTableAndRun(new HashSet<SyntaxBuilder>(changesDb.DeleteTables));

            OnProgressUpdate(0, progressMessage + "Rebuilding Views 1", 0, null);

            // The utility orders the new views so those another view depends on are created first.
            _DbUtil.SetNewViewsBuild = changesDb.NewViews;
            _DbUtil.ParseViewQueries();

            OnProgressUpdate(0, progressMessage + "Rebuilding Views 2", _DbUtil.CreateViewsWithDependenciesHash.Count(), null);

            HashSaveSyntaxToTableAndRun(new HashSet<SyntaxBuilder>(_DbUtil.CreateViewsWithDependenciesHash));

            OnProgressUpdate(0, progressMessage + "Finalizing Updates", changesDb.FinalizeQueries.Count, null);

            HashSaveSyntaxToTableAndRun(new HashSet<SyntaxBuilder>(changesDb.FinalizeQueries));

            if (_CmdsToRetryAfterAll.Count() > 0)
            {
                OnProgressUpdate(0, progressMessage + "Cleanup Updates", 0, null);
                RunRetryCommands();
            }

            //Save the syntaxHistory
            _InstancesSyntaxList.Add(SyntaxList);
            _InstancesRiskyChangesList.Add(RiskyChangesList);

            if (_RunCmdsInDb)
            {
                // Runs once per pass; the delete-then-insert keeps a single version row.
                UpdateVersion();
            }

        }



        protected virtual void AfterTablesAndColumnsExist()
        {
            //Do nothing by default.
        }

        /// <summary>
        /// Only the retry list and debug text are reset; SyntaxList is replaced by the caller.
        /// </summary>
        private void ResetPropertiesForSecondaryComparison()
        {
            _CmdsToRetryAfterAll = new List<SyntaxBuilder>();
            _SqlTextForDebugging = new StringBuilder();
        }

        public bool _MergeAfterDbUpdate { get; set; }

        /// <summary>
        /// Derived classes return true to skip commands marked SkipUpdateForDeleteDatabase.
        /// </summary>
        internal virtual bool IsDeleteDb
        {
            get { return false; }
        }

        /// <summary>
        /// Always enables the post-update merge, whether or not existing metadata was found.
        /// </summary>
        internal virtual MetaJSONStorage GetMergedSchemaStorage(MetaJSONStorage newStorage)
        {
            MetaJSONStorage retStorage = MetaJSONStorage.NewInit();

            SetStorageForDbCompareOnly(ref retStorage, newStorage);

            _MergeAfterDbUpdate = true;

            return retStorage;
        }

        private void SetStorageForDbCompareOnly(ref MetaJSONStorage retStorage, MetaJSONStorage newStorage)
        {
            OnProgressUpdate(1, "Combining new schema metadata with any existing schema metadata", 0, null);

            var existingSchemaList = GetExistingSchemaStorage();
            // Null means the metadata tables are missing, so the new storage is compared as is.
            if (existingSchemaList == null)
            {
                retStorage = newStorage;
            }
            else
            {
                retStorage.PrimaryList = MetaDB.MergeStorageWithoutDbImport(newStorage, new MetaJSONStorage() { PrimaryList = existingSchemaList });
            }
        }

        /// <summary>
        /// Connects with the catalog text removed from the connection string, then creates that
        /// catalog. A closing bracket is doubled inside the bracketed name, so My]Db becomes
        /// [My]]Db].
        /// </summary>
        public static void CreateNewDatabase(string connectionString)
        {
            SqlConnectionStringBuilder cb = new SqlConnectionStringBuilder(connectionString);
            SqlConnection conn = new SqlConnection(cb.ConnectionString.Replace(cb.InitialCatalog, string.Empty));

            StringBuilder createQuery = new StringBuilder();

            createQuery.AppendLine("CREATE DATABASE [" + cb.InitialCatalog.Replace("]", "]]") + "]");
            SqlCommand cmd = new SqlCommand(createQuery.ToString(), conn);
            if (conn.State != ConnectionState.Open)
            {
                conn.Open();
            }

            cmd.ExecuteNonQuery();
        }

        /// <summary>
        /// Uses only the new storage and turns on the post-update merge.
        /// </summary>
        private void CancelMergeAndUpdateWithNewSchemaOnly(ref MetaJSONStorage retStorage, MetaJSONStorage newStorage)
        {
            OnProgressUpdate(1, "Database is missing metadata schema.  Doing comparison/update on new metadata file only.", 0, null);
            _MergeAfterDbUpdate = true;
            retStorage = newStorage;
        }

        /// <summary>
        /// Merges into the stored metadata, then reloads the schema objects. Any failure gives
        /// null, except the custom-configuration error, which is rethrown.
        /// </summary>
        private List<DTOBasic> GetMergedSchema(MetaDB mergeData, MetaJSONStorage newStorage)
        {
            try
            {
                mergeData.MergeStorage(newStorage, false, false, OnProgressUpdate);
                List<DTOBasic> schemaStorage = MetaDB.LoadByCategory(SystemMetadataCategory.SchemaObject);
                return schemaStorage;
            }
            catch (Exception e)
            {
                if (e.Message.Contains("There is custom configuration on the schema object")) throw;

                return null;
            }
        }


        /// <summary>
        /// Returns null only for errors that indicate missing metadata tables or columns; every
        /// other error is rethrown.
        /// </summary>
        private List<DTOBasic> GetExistingSchemaStorage()
        {
            try
            {
                List<DTOBasic> schemaStorage = MetaDB.LoadByCategory(SystemMetadataCategory.SchemaObject);
                return schemaStorage;
            }
            catch (Exception e)
            {
                if (MissingMetatables(e.Message))
                {
                    //carry on
                    return null;
                }

                throw;
            }
        }

        /// <summary>
        /// Same missing-table rule as above: null instead of an exception.
        /// </summary>
        private MetaDB GetMergeData()
        {
            try
            {
                MetaDB mergeData = MetaDB.NewInternal("(Internal Metadata Update)");
                return mergeData;
            }
            catch (Exception e)
            {
                if (MissingMetatables(e.Message))
                {
                    //carry on
                    return null;
                }

                throw;
            }
        }

        /// <summary>
        /// Case-insensitive match on SQL Server's "Invalid object name" and "Invalid column name"
        /// texts.
        /// </summary>
        private bool MissingMetatables(string message)
        {
            if (message.ToUpper().Contains("INVALID OBJECT") || message.ToUpper().Contains("INVALID COLUMN NAME"))
            {
                return true;
            }
            else return false;
        }
        private void UpdateVersion()
        {
            // Null skips the update; an empty string falls back to the product version.
            if (_VersionExplicit == null) return;

            string version = CyveVik.Product.Version;
            if (_VersionExplicit != string.Empty)
            {
                version = _VersionExplicit;
            }

            // Every row with a version number is removed first, so the insert leaves exactly one
            // current version.
            Unique.Lib.Model.Display.Version.Delete("WHERE Version_Number IS NOT NULL");

            Unique.Lib.Model.Display.Version versionDto = new Unique.Lib.Model.Display.Version
            {
                Version_Number = version,
                Conversion_Date = DateTime.Now,
                Require_System_Init = true
            };

            versionDto.Insert();
        }

        /// <summary>
        /// Sends one progress tick per record after it is handled.
        /// </summary>
        private void HashSaveSyntaxToTableAndRun(HashSet<SyntaxBuilder> syntaxRecords)
        {

            for (int i = 0; i < syntaxRecords.Count; i++)
            {
                SyntaxBuilder syntRecord = syntaxRecords.ElementAt(i);
                AddSqlSyntaxToSyntaxTableAndRunSqlCommand(syntRecord, false);
                OnProgressUpdate(1, "", 0, null);
            }
        }

        private void AddSqlSyntaxToSyntaxTableAndRunSqlCommand(SyntaxBuilder syntRecord, bool retryCommands = false)
        {
            // Skipped commands still tick the progress bar so counts stay aligned.
            if (syntRecord.SkipUpdateForDeleteDatabase && IsDeleteDb)
            {
                OnProgressUpdate(1, "", 0, null); // Update progress bar
                return; //Don' update db with certain commands for a deleteDb class.
            }

            // The Guid made here is also stamped on the builder, linking the record to its
            // command.
            var syntaxDto = BuildSyntaxDto(syntRecord);

            // Risky commands are listed before running, so they appear even when they fail.
            if (syntRecord.IsRiskyQuery)
            {
                RiskyChangesList.Add(syntaxDto);
            }

            try
            {
                HandleChange(syntaxDto, syntRecord);
            }

            catch (Exception e)
            {
                _UpdateHasSqlErrors = true;
                // ShouldDoReconversion returns false in every case, so a failed command is
                // recorded as Error; the call still matters because it may mark a retry and ask
                // for another pass.
                if (ShouldDoReconversion(e.Message, syntRecord) == false || _finalComparison) //UNLESS WE SHOWED THAT *THIS* COMMAND FAILED AGAIN, GIVE UP ON IT.
                {
                    // A rename blocked by enforced dependencies cancels any recompare request and
                    // blocks all later ones.
                    if (e.Message.Contains("cannot be renamed because the object participates in enforced dependencies"))
                    {
                        _DependencyErrorThrown = true;
                        _DoFullRecompare = false;
                    }
                    syntaxDto.Status = (byte)SyntaxStatus.Error;
                    syntaxDto.Message = e.Message;
                }
                else
                {
                    syntaxDto.Status = (byte)SyntaxStatus.Pending;
                    syntaxDto.Message = "Command will be run again during next comparison.  Error this instance: " + e.Message;
                }
            }
            finally
            {
                // Runs whether or not the command failed, and the record is always added to
                // SyntaxList, even on error.
                if (syntRecord.CommandSetRequiresRecomparison && !_DependencyErrorThrown) _DoFullRecompare = true; //Need to restart the whole comparison following any alterations to a table, str proc, function or others.
                SyntaxList.Add(syntaxDto);
            }

        }

        /// <summary>
        /// Sets RetryCommand and requests a full recompare when the error looks like an ordering
        /// problem that another pass may resolve.
        /// </summary>
        private bool ShouldDoReconversion(string message, SyntaxBuilder syntRecord)
        {
            if (RecomparisonMessages(message))
            {
                syntRecord.RetryCommand = true;
                _DoFullRecompare = true;
            }
            return false; //return true if you want to retry the command.
        }

        /// <summary>
        /// Substring tests on SQL Server error texts about missing objects, dependencies, cascade
        /// paths and keys; always false once a dependency error has been seen.
        /// </summary>
        private bool RecomparisonMessages(string message)
        {
            if (_DependencyErrorThrown) return false;   //If we encounter this error doesn't matter if it shows up differently elsewhere.
            else if (message.Contains("could be found in the current database")) return true;
            else if (message.Contains("may cause cycles or multiple cascade paths.")) return true;
            else if (message.Contains("is dependent on")) return true;
            else if (message.Contains("is referenced by")) return true;
            else if (message.Contains("because it does not exist or you do not have permission")) return true;
            else if (message.Contains("is not a constraint")) return true;
            else if (message.Contains("No item by the name of")) return true;
            else if (message.Contains("There are no primary or candidate keys in the referenced table")) return true;
            else return false;
        }

        /// <summary>
        /// Count is re-read each iteration, so items appended during the loop also run.
        /// </summary>
        private void RunRetryCommands()
        {
            for (int i = 0; i < _CmdsToRetryAfterAll.Count(); i++)
            {
                AddSqlSyntaxToSyntaxTableAndRunSqlCommand(_CmdsToRetryAfterAll[i], true);
            }
        }

        /// <summary>
        /// When commands are not run, the record keeps its Pending status. A script is split on
        /// newline plus GO, so a script with "CREATE TABLE A\nGO\nCREATE VIEW V" runs as two
        /// separate commands.
        /// </summary>
        private void HandleChange(DbToolSQLSyntax syntaxDto, SyntaxBuilder syntRecord)
        {
            if (_RunCmdsInDb)
            {
                string[] splitCmds = syntRecord.SYNTAX.Split(new string[] { "\nGO" }, StringSplitOptions.None);
                var errorFound = false;

                StringBuilder concatedMsg = new StringBuilder();

                for (int i = 0; i < splitCmds.Count(); i++)
                {
                    string cmd = splitCmds[i];
                    // Blank pieces, such as text after a trailing GO, are not sent.
                    if (cmd.Trim() != string.Empty)
                    {
                        string sqlCmd = cmd;
                        _SqlTextForDebugging.AppendLine(sqlCmd);
                        // An empty string means success; any other text is the error.
                        string error = RunCommand(sqlCmd);
                        if (error != string.Empty)
                        {
                            // A fatal error throws here, so later pieces are not run while earlier
                            // ones have already been applied.
                            HandleError(error, i, syntRecord);
                            errorFound = true;
                            concatedMsg.AppendLine(error);
                        }
                    }
                }

                // Reached only when no fatal error occurred; a retried command that succeeds is
                // marked and its flag cleared.
                if (syntRecord.RetryCommand)
                {
                    syntaxDto.Message = "Retry Successful!";
                    syntRecord.RetryCommand = false;
                }

                // Renames are recorded only after every piece ran without a fatal error.
                if (syntRecord.RenameListForMetadataMainRecords.Count() > 0)
                {
                    _RenamesDuringSession.AddRange(syntRecord.RenameListForMetadataMainRecords);
                }

                if (errorFound == false)
                    syntaxDto.Status = (byte)SyntaxStatus.Success;
                else
                {
                    // Non-fatal errors downgrade the result to Warning and replace any retry
                    // message with the joined error texts.
                    syntaxDto.Status = (byte)SyntaxStatus.Warning;
                    syntaxDto.Message = concatedMsg.ToString();
                }
            }
        }


        /// <summary>
        /// Case-insensitive, trimmed substring match against the builder's NonFatalErrorText; an
        /// empty list makes every error fatal.
        /// </summary>
        private void HandleError(string errorMsg, int i, SyntaxBuilder syntRecord)
        {
            var fatal = true;
            foreach (var nonFatalText in syntRecord.NonFatalErrorText)
            {
                if (errorMsg.ToUpper().Trim().Contains(nonFatalText.Trim().ToUpper()))
                {
                    fatal = false;
                    break;
                }
            }

            if (fatal)
            {
                throw new Exception(errorMsg);
            }

        }

        private string RunCommand(string cmdString)
        {
            // A new command tool is created for each piece, using the utility's connection string.
            DBCommandTool cmd = new DBCommandTool(_DbUtil.ConnString);
            string res = cmd.RUN_RAW_CMD(cmdString);
            return res;
        }

        /// <summary>
        /// The record starts Pending; HandleChange or the error handler later sets its final
        /// status.
        /// </summary>
        private DbToolSQLSyntax BuildSyntaxDto(SyntaxBuilder syntRecord)
        {
            Guid syntGuid = Guid.NewGuid();
            syntRecord.SyntaxGuid = syntGuid;

            DbToolSQLSyntax syntaxDto = new DbToolSQLSyntax()
            {
                GUID = syntGuid,
                MetaFileImportGUID = syntRecord.RelatedImportRecordGuid,
                Status = (byte)SyntaxStatus.Pending,
                Query_Type = (byte)syntRecord.QueryType,
                Syntax = syntRecord.SYNTAX
            };

            return syntaxDto;
        }

        /// <summary>
        /// Contains text only when commands were actually run, since pieces are logged just before
        /// execution.
        /// </summary>
        public string GetRawSyntax()
        {
            return _SqlTextForDebugging.ToString();
        }

        /// <summary>
        /// Saves through a Database built from the connection entry named LocalSqlServer,
        /// independent of the override.
        /// </summary>
        public void Save<T>(T obj)
        {
            Database pDB = new Database("LocalSqlServer");
            pDB.Save(obj);
        }
        /// <summary>
        /// Builds the utility from current connection settings and stores it in the model state as
        /// "Utility" for Run to read back.
        /// </summary>
        private DatabaseProperties CompareDatabaseWithSchemaMetadata(Unique.Utilities.ModelState ms)
        {
            _DbUtil = GetDbUtility();
            if (ms.HashTable.Contains("FileImportDictionary"))
            {
                _DbUtil.FileImportGuidLinkerDictionary = (Dictionary<string, Guid>)ms.HashTable["FileImportDictionary"];
            }

            var modelStateList = (List<DTOBasic>)ms.HashTable["MetadataList"];
            MetadataToDatabaseCompare dbCompareToMetadata = new MetadataToDatabaseCompare(BuildListAsStorageObj(modelStateList), _secondaryDb, OnProgressUpdate);
            dbCompareToMetadata.DoComparison(_DbUtil);

            AllRenamedTablesFromMetadata = dbCompareToMetadata.AllTableRenames;

            DatabaseProperties dbChanges = dbCompareToMetadata.GetDbChanges();

            ms.HashTable["Utility"] = _DbUtil;
            return dbChanges;
        }

        private void BuildDbUtilityWithCustomConnectionString(string connString)
        {
            // The previous override is saved so Run can put it back afterwards.
            m_OldOverridenConnString = DAOCore.DAOSettings.OverrideConnectionString;
            DAOCore.DAOSettings.OverrideConnectionString = connString;

            _DbUtil = GetDbUtility();
        }

        /// <summary>
        /// Uses the global override when it is non-empty, otherwise the default server connection;
        /// DatabaseName is the connection's Initial Catalog.
        /// </summary>
        public static DbUtil GetDbUtility()
        {
            SqlConnectionStringBuilder connStrBuilder = new SqlConnectionStringBuilder();

            if (string.IsNullOrEmpty(DAOCore.DAOSettings.OverrideConnectionString) == false)
            {
                connStrBuilder.ConnectionString = DAOCore.DAOSettings.OverrideConnectionString;
            }
            else
            {
                CairsSqlServerDB db = new CairsSqlServerDB();
                connStrBuilder.ConnectionString = db.ConnectionString;
            }
            return new DbUtil()
            {
                ConnString = connStrBuilder.ConnectionString,
                DatabaseName = connStrBuilder.InitialCatalog
            };
        }

        /// <summary>
        /// Wraps the given list as PrimaryList without copying it.
        /// </summary>
        public static MetaJSONStorage BuildListAsStorageObj(List<DTOBasic> schmaMetaDataLst)
        {
            MetaJSONStorage storage = MetaJSONStorage.NewInit();
            storage.PrimaryList = schmaMetaDataLst;
            return storage;
        }

        /// <summary>
        /// Stored procedure failures are reported, not thrown, so the run continues to the metadata
        /// merge.
        /// </summary>
        protected virtual void UpdateStoredProcedures()
        {
            if (_RunCmdsInDb == true)
            {
                OnProgressUpdate(1, "Updating Stored Procedures", 0, null);

                var procedureFailures = StoredProceduresBase.BuildStoredProcedures();

                HandleAnyStoredProcedureErrors(procedureFailures);
            }
        }
        // Non-Fatal
        private void HandleAnyStoredProcedureErrors(List<Tuple<string, UniqueException>> procedureFailures)
        {
            StringBuilder message = new StringBuilder();

            for (int i = 0; i < procedureFailures.Count(); i++)
            {
                UniqueException ex = procedureFailures[i].Item2;
                message.AppendLine("Non-Fatal error:  " + ex.FriendlyMessage + " -- Details: " + ex.Message);
            }

            if (string.IsNullOrEmpty(message.ToString()) == false)
            {
                OnProgressUpdate(1, message.ToString(), 0, null);
            }
        }
    }
}
