using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using Unique.Lib.Model.Display;

namespace Unique.Meta.DBTool
{
    /// <summary>Status of a SecondaryDatabase row; Hidden databases are left out of updates.</summary>
    public enum SecondaryDatabaseStatus : byte
    {
        Active = 0,
        Failed = 1,
        Offline = 2,
        Hidden = 3
    }

    /// <summary>Kind of a SecondaryDatabase row; SecondarySwitch databases share the main schema.</summary>
    public enum SecondaryDatabaseType : byte
    {
        Delete = 0,
        ActivityLog = 1,
        Primary = 2,
        SecondarySwitch = 3
    }

    /// <summary>How the update of one secondary database went.</summary>
    public class SecondaryDatabaseUpdateResult
    {
        public SecondaryUpdater SecondaryUpdater { get; set; }

        public bool HasSqlErrors { get; set; }
    }

    /// <summary>
    /// Brings the secondary switch databases (the visible SecondaryDatabase rows of type
    /// SecondarySwitch) in line with the same schema metadata as the main database, after it.
    /// </summary>
    public class SecondaryUpdater : Updater
    {
        public delegate void RunBeforeRepairs();
        public delegate void RunAfterRepairs();

        /// <summary>
        /// Runs an update on every secondary switch database, on the main connection with the
        /// secondary's catalog, between the main updater's before- and after-repair events. A
        /// secondary updater does not go on to other databases.
        /// </summary>
        public static Dictionary<string, SecondaryDatabaseUpdateResult> DoAdditionalDatabaseUpdates(Updater mainUpdater)
        {
            var results = new Dictionary<string, SecondaryDatabaseUpdateResult>(StringComparer.OrdinalIgnoreCase);
            if (mainUpdater is SecondaryUpdater || !SimpleStatic.TableExists("SecondaryDatabase")) return results;

            List<SecondaryDatabase> secondaryDbs = CairsSqlServerDB.Record<SecondaryDatabase>.FetchSimple(
                "WHERE Status != @0 AND DbType = @1", (byte)SecondaryDatabaseStatus.Hidden, (byte)SecondaryDatabaseType.SecondarySwitch);

            foreach (SecondaryDatabase secondaryDb in secondaryDbs)
            {
                SqlConnectionStringBuilder connString = new SqlConnectionStringBuilder(mainUpdater._DbUtil.ConnString)
                {
                    InitialCatalog = secondaryDb.DatabaseName
                };
                SecondaryUpdater secondary = new SecondaryUpdater();
                secondary.OnProgressUpdate += (value, description, maxValue, canCancel) => mainUpdater.ProgressUpdateFromDerived(value, description, maxValue);
                secondary._importGuid = mainUpdater._importGuid;

                // The repairs run on the connection in force; Run keeps it for the after-repairs, and the
                // main Run puts the main one back.
                Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = connString.ConnectionString;
                mainUpdater.RunSecondaryBeforeRepair();
                bool hasErrors = secondary.Run(connString.ConnectionString, mainUpdater.NonCombinedStorage, true, null, true);
                mainUpdater.RunSecondaryAfterRepair();

                results.Add(secondaryDb.DatabaseName, new SecondaryDatabaseUpdateResult { SecondaryUpdater = secondary, HasSqlErrors = hasErrors });
            }
            return results;
        }
    }
}
