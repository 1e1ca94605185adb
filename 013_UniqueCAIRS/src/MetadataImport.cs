/*
 * Pushes a metadata storage into the main database and then into each listed secondary switch
 * database. A single static override connection string is the only thing that picks the target
 * database. The constructor sets that override, and SyncMetadataWithDatabase merges into whatever
 * database it names. ImportIntoSecondaryDatabases then rewrites the string in place for each
 * secondary database, merges again, and finally restores the value it started with. Progress and
 * errors go out through the ProgressUpdate event, which these methods raise directly.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CAIRS;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.Model.Display;
using Unique.Meta;
using Unique.Meta.Def;
using Unique.Meta.DBSchema;
using Unique.Meta.DBTool;
using Unique.Meta.Util;
using Unique.Utilities;
using Unique.Utilities.Progress;

namespace Unique.CAIRS
{
    public class MetadataImport: IMetaConsoleProcess
    {
        public MetadataImport(string connectionString, string metadataPath)
        {
            // This is a static setting, so every later data access in the process goes to this
            // connection, not just this object's, until something changes it again.
            DAOSettings.OverrideConnectionString = connectionString;
            _MetaFilePath = metadataPath;
        }

        public event ProgressUpdate ProgressUpdate;
        public event ProgressComplete ProgressComplete;

        public string _MetaFilePath { get; set; }

        public void SyncMetadataWithDatabase(MetaJSONStorage storage)
        {
            var dbName = Updater.GetDbUtility().DatabaseName;
            ProgressUpdate(1, "Importing/Updating Metadata in Database: " + dbName, 0, null);

            var mdClass = MetaDB.NewInternal("(Internal Metadata Update)");
            // The same skip list is passed to every merge, main and secondary, so all databases
            // are cleaned up under one rule.
            var skipList = new List<byte> { (byte)SystemMetadataCategory.SkipOnVersionUpdate };
            mdClass.MergeStorage(storage, overrideLoad: false, cleanUp: true, progress: ProgressUpdate,
                skipMissingCategories: skipList);

            ImportIntoSecondaryDatabases(storage, ProgressUpdate, skipList, dbName);
        }

        private void ImportIntoSecondaryDatabases(MetaJSONStorage storage, ProgressUpdate progressUpdate,
            List<byte> skipList, string mainDbName)
        {
            var originalConnString = DAOSettings.OverrideConnectionString;
            // Only rows that are not Hidden and whose type is SecondarySwitch are picked; the enum
            // values are written into the WHERE text as plain numbers.
            var secondaryDbs = CairsSqlServerDB.Record<SecondaryDatabase>.Fetch(
                $"WHERE {nameof(SecondaryDatabase.Status)} != {(byte)SecondaryDatabaseStatus.Hidden} AND {nameof(SecondaryDatabase.DbType)} = {(byte)SecondaryDatabaseType.SecondarySwitch}");

            var lastDbName = mainDbName;
            for (var x = 0; x < secondaryDbs.Count(); x++)
            {
                var secondaryDb = secondaryDbs[x];

                // The next connection string is derived by text replacement from the current one.
                // With main name Main and secondaries Sec1 then Sec2, Main is first replaced by
                // Sec1, then Sec1 by Sec2. Replace swaps every occurrence of the name in the
                // string.
                DAOSettings.OverrideConnectionString = DAOSettings.OverrideConnectionString.Replace(lastDbName,
                    secondaryDb.DatabaseName);
                try
                {
                    ProgressUpdate(1, "Importing/Updating Metadata in Database: " + secondaryDb.DatabaseName, 0, null);

                    var mdClass = MetaDB.NewInternal("(Internal Metadata Update)");
                    mdClass.MergeStorage(storage, overrideLoad: false, cleanUp: true, progress: ProgressUpdate,
                        skipMissingCategories: skipList);
                }
                catch (Exception ex)
                {
                    // A failure in one secondary database is reported as a progress message and
                    // the loop moves on to the next one.
                    ProgressUpdate(1,
                        "Error importing metadata into secondary database " + secondaryDb.DatabaseName +
                        "\nAdditional Information: " + ex.Message, 0, null);
                }

                // Set even after a failure, because the connection string was already rewritten to
                // this name before the try.
                lastDbName = secondaryDb.DatabaseName;

            }

            // Restores the value saved on entry, so later callers reach the database that was
            // current before the loop.
            DAOSettings.OverrideConnectionString = originalConnString;
        }
    }


}
