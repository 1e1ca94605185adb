/*
 * Counts the ConnectionPath rows of one connection group in several ways and returns the counts
 * together in one ConnectionMetrics object. FetchConnectionPathStats is the only public method. It
 * calls fourteen private helpers in turn. Each helper opens its own CairsSqlServerDB, builds one
 * count query and returns the scalar result. The helpers share no state, so their order does not
 * matter, but each is a separate query. A path counts as in use when at least one
 * ConnectionMultiple row references its GUID.
 */
using System;
using System.Linq;
using Unique.Utilities;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Lib.NPoco.FluentMappings;
using Unique.Lib.NPoco.DatabaseTypes;
using Unique.Lib.NPoco.Expressions;
using Unique.Lib.NPoco.Resulters;
using Unique.Lib.NPoco.TableInfos;
using Unique.Lib.NPoco.DataBaseConstructors;
using Unique.Lib.NPoco.Caching;
using Unique.Lib.NPoco.Providers;
using System.Data.SqlClient;
using System.Data.Common;



namespace Unique.Meta.Custom.ConnectionPath
{
    /// <summary>
    /// Holds only static count queries; no connection or result is kept between calls.
    /// </summary>
    public class ConnectionFillLibrary
    {
        /// <summary>
        /// Guid is the ConnectionGroupGUID value and is passed unchanged to every helper. Example:
        /// a group with 10 paths, 3 of them referenced from ConnectionMultiple, gives totalPairs 10
        /// and inUse 3. available can be at most 7, because it also requires Working = 1 and
        /// Reserved = 0.
        /// </summary>
        public static ConnectionMetrics FetchConnectionPathStats(string Guid)
        {
            ConnectionMetrics connectionMetrics = new ConnectionMetrics();

            // available is not totalPairs minus inUse: unreferenced paths that are broken or
            // reserved are left out of it.
            connectionMetrics.available = FetchAvailablePairs(Guid);
            connectionMetrics.inUse = FetchInUsePairs(Guid);
            connectionMetrics.totalPairs = FetchTotalPairs(Guid);
            connectionMetrics.broken = FetchTotalBrokenPairs(Guid);
            connectionMetrics.working = FetchTotalWorkingPairs(Guid);
            connectionMetrics.prot = FetchTotalProtectedPairs(Guid);
            connectionMetrics.reserved = FetchTotalReservedPairs(Guid);
            connectionMetrics.loaded = FetchTotalLoadedPairs(Guid);
            connectionMetrics.protectedAndAvailable = FetchAvailableProtPairs(Guid);
            connectionMetrics.loadedInUse = FetchLoadedInUsePairs(Guid);
            connectionMetrics.protectedInUse = FetchProtInUsePairs(Guid);
            connectionMetrics.workingInUse = FetchWorkingInUsePairs(Guid);
            connectionMetrics.brokenInUse = FetchBrokenInUsePairs(Guid);
            connectionMetrics.reservedInUse = FetchReservedInUsePairs(Guid);

            return connectionMetrics;
        }


        /// <summary>
        /// Counts every path in the group whatever its flags; all the other figures are filtered
        /// from this same set.
        /// </summary>
        private static int FetchTotalPairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            // Starts from an empty fragment so each later Append adds one clause. The fragments
            // are joined with whitespace, which lets select, from and where be separate calls.
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(*)");
            sql.Append("from ConnectionPath cp");
            // Guid is bound to @0 as a parameter rather than pasted into the query text.
            sql.Append("where cp.ConnectionGroupGUID = @0", Guid);

            return cairs.Single<int>(sql);
        }


        /// <summary>
        /// Broken here means Working = 0. If Working holds only 0 or 1, broken plus working equals
        /// totalPairs.
        /// </summary>
        private static int FetchTotalBrokenPairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(*)");
            sql.Append("from ConnectionPath cp");
            sql.Append("where cp.ConnectionGroupGUID = @0 and cp.Working = @1", Guid, 0);

            return cairs.Single<int>(sql);
        }


        private static int FetchTotalWorkingPairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(*)");
            sql.Append("from ConnectionPath cp");
            sql.Append("where cp.ConnectionGroupGUID = @0 and cp.Working = @1", Guid, 1);

            return cairs.Single<int>(sql);
        }


        /// <summary>
        /// Counts paths with Protected = 1, whether in use or not.
        /// </summary>
        private static int FetchTotalProtectedPairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(*)");
            sql.Append("from ConnectionPath cp");
            sql.Append("where cp.ConnectionGroupGUID = @0 and cp.Protected = @1", Guid, 1);

            return cairs.Single<int>(sql);
        }


        /// <summary>
        /// Counts paths with Reserved = 1, whether in use or not.
        /// </summary>
        private static int FetchTotalReservedPairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(*)");
            sql.Append("from ConnectionPath cp");
            sql.Append("where cp.ConnectionGroupGUID = @0 and cp.Reserved = @1", Guid, 1);

            return cairs.Single<int>(sql);
        }


        /// <summary>
        /// Counts paths with Loaded = 1, whether in use or not.
        /// </summary>
        private static int FetchTotalLoadedPairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(*)");
            sql.Append("from ConnectionPath cp");
            sql.Append("where cp.ConnectionGroupGUID = @0 and cp.Loaded = @1", Guid, 1);

            return cairs.Single<int>(sql);
        }


        /// <summary>
        /// A path is available when it is working, not reserved and referenced by no
        /// ConnectionMultiple row. The left join followed by the is null test keeps only paths with
        /// no matching row.
        /// </summary>
        private static int FetchAvailablePairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(*)");
            sql.Append("from ConnectionPath cp");
            sql.Append("left join ConnectionMultiple cm on cp.GUID = cm.ConnectionPathGUID");
            // Arguments bind by position: 1 to Working, 0 to Reserved, Guid to
            // ConnectionGroupGUID, so the list must stay in step with the placeholder numbers.
            sql.Append("where cm.ConnectionPathGUID is null and cp.Working = @0 and cp.Reserved = @1 and cp.ConnectionGroupGUID = @2", 1, 0, Guid);

            return cairs.Single<int>(sql);
        }


        /// <summary>
        /// Applies the same filter as FetchAvailablePairs plus Protected = 1, so it counts a subset
        /// of the available paths.
        /// </summary>
        private static int FetchAvailableProtPairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(*)");
            sql.Append("from ConnectionPath cp");
            sql.Append("left join ConnectionMultiple cm on cp.GUID = cm.ConnectionPathGUID");
            sql.Append("where cm.ConnectionPathGUID is null and cp.Working = @0 and cp.Reserved = @1 and cp.ConnectionGroupGUID = @2 and cp.Protected = @3", 1, 0, Guid, 1);

            return cairs.Single<int>(sql);
        }


        /// <summary>
        /// The inner join drops paths with no ConnectionMultiple row. count(distinct) is needed
        /// because one path can be joined to several rows. Example: path A with 3 rows and path B
        /// with 1 row give 4 joined rows but a result of 2.
        /// </summary>
        private static int FetchInUsePairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(distinct cm.ConnectionPathGUID)");
            sql.Append("from ConnectionPath cp");
            sql.Append("join ConnectionMultiple cm on cp.GUID = cm.ConnectionPathGUID");
            sql.Append("where cp.ConnectionGroupGUID = @0", Guid);

            return cairs.Single<int>(sql);
        }


        /// <summary>
        /// Uses the same join as FetchInUsePairs, limited to Working = 0. The distinct count stops
        /// a path linked many times from counting more than once.
        /// </summary>
        private static int FetchBrokenInUsePairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(distinct cm.ConnectionPathGUID)");
            sql.Append("from ConnectionPath cp");
            sql.Append("join ConnectionMultiple cm on cp.GUID = cm.ConnectionPathGUID");
            sql.Append("where cp.ConnectionGroupGUID = @0 and cp.Working = @1", Guid, 0);

            return cairs.Single<int>(sql);
        }


        /// <summary>
        /// Counts in-use paths with Working = 1. If Working holds only 0 or 1, brokenInUse plus
        /// workingInUse equals inUse.
        /// </summary>
        private static int FetchWorkingInUsePairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(distinct cm.ConnectionPathGUID)");
            sql.Append("from ConnectionPath cp");
            sql.Append("join ConnectionMultiple cm on cp.GUID = cm.ConnectionPathGUID");
            sql.Append("where cp.ConnectionGroupGUID = @0 and cp.Working = @1", Guid, 1);

            return cairs.Single<int>(sql);
        }


        /// <summary>
        /// Counts in-use paths with Loaded = 1.
        /// </summary>
        private static int FetchLoadedInUsePairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(distinct cm.ConnectionPathGUID)");
            sql.Append("from ConnectionPath cp");
            sql.Append("join ConnectionMultiple cm on cp.GUID = cm.ConnectionPathGUID");
            sql.Append("where cp.ConnectionGroupGUID = @0 and cp.Loaded = @1", Guid, 1);

            return cairs.Single<int>(sql);
        }


        /// <summary>
        /// Counts in-use paths with Reserved = 1.
        /// </summary>
        private static int FetchReservedInUsePairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(distinct cm.ConnectionPathGUID)");
            sql.Append("from ConnectionPath cp");
            sql.Append("join ConnectionMultiple cm on cp.GUID = cm.ConnectionPathGUID");
            sql.Append("where cp.ConnectionGroupGUID = @0 and cp.Reserved = @1", Guid, 1);

            return cairs.Single<int>(sql);
        }


        /// <summary>
        /// Counts in-use paths with Protected = 1.
        /// </summary>
        private static int FetchProtInUsePairs(string Guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("select count(distinct cm.ConnectionPathGUID)");
            sql.Append("from ConnectionPath cp");
            sql.Append("join ConnectionMultiple cm on cp.GUID = cm.ConnectionPathGUID");
            sql.Append("where cp.ConnectionGroupGUID = @0 and cp.Protected = @1", Guid, 1);

            return cairs.Single<int>(sql);
        }
    }

    /// <summary>
    /// Plain container filled by FetchConnectionPathStats; each property is a count and stays 0
    /// until it is set.
    /// </summary>
    public class ConnectionMetrics
    {
        public int totalPairs { get; set; }
        public int available { get; set; }
        public int inUse { get; set; }
        public int broken { get; set; }
        /// <summary>
        /// Holds the count of paths with Protected = 1.
        /// </summary>
        public int prot { get; set; }
        public int reserved { get; set; }
        public int loaded { get; set; }
        public int working { get; set; }
        public int protectedAndAvailable { get; set; }
        public int brokenInUse { get; set; }
        public int protectedInUse { get; set; }
        public int reservedInUse { get; set; }
        public int loadedInUse { get; set; }
        public int workingInUse { get; set; }
    }
}
