using System;
using System.Data;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities;
using BuildingSchema = Unique.DTO.Table.Building.SchemaDef;
using CrossPathSchema = Unique.DTO.Table.CrossPath.SchemaDef;
using CrossTerminalSchema = Unique.DTO.Table.CrossTerminal.SchemaDef;
using TerminalConnectionSchema = Unique.DTO.Table.TerminalConnection.SchemaDef;
using TerminalSchema = Unique.DTO.Table.Terminal.SchemaDef;

namespace Unique.Framework.Connectivity
{
    /// <summary>
    /// Connectivity maintenance actions the 018 Connectivity DAO runs: the terminal connection
    /// repair, reversing the order of cross connects, and the building list by distance.
    /// </summary>
    public static class StandardActions
    {
        const string ConnectionMultipleTable = "ConnectionMultiple";
        const string ConnectionPathTable = "ConnectionPath";

        /// <summary>
        /// Adds a TerminalConnection row (terminal vs connection group) for every terminal that
        /// carries a path of a connection group (ConnectionMultiple) with no such row yet. Returns
        /// the number of rows inserted.
        /// </summary>
        public static int AddMissingTerminalConnection(ModelState modelState)
        {
            IDAOManager dao = DAOFactory.CreateGeneralDAOManager(null);
            ICommandBuilder sql = dao.CreateCommandBuilder();
            sql.AppendRaw(
                "INSERT INTO ", TerminalConnectionSchema.TableOrViewName,
                " (", TerminalConnectionSchema.FdGUID, ", ", TerminalConnectionSchema.FdTerminalGUID, ", ", TerminalConnectionSchema.FdConnectionGroupGUID, ")",
                " SELECT NEWID(), missing.TerminalGUID, missing.ConnectionGroupGUID FROM (",
                "SELECT DISTINCT m.TerminalGUID AS TerminalGUID, p.ConnectionGroupGUID AS ConnectionGroupGUID",
                " FROM ", ConnectionMultipleTable, " m INNER JOIN ", ConnectionPathTable, " p ON m.ConnectionPathGUID = p.GUID",
                " WHERE m.TerminalGUID IS NOT NULL AND p.ConnectionGroupGUID IS NOT NULL",
                " AND NOT EXISTS (SELECT 1 FROM ", TerminalConnectionSchema.TableOrViewName, " tc WHERE tc.", TerminalConnectionSchema.FdTerminalGUID,
                " = m.TerminalGUID AND tc.", TerminalConnectionSchema.FdConnectionGroupGUID, " = p.ConnectionGroupGUID)",
                ") missing");
            return sql.Execute();
        }

        /// <summary>
        /// Reverses the order of the terminals and paths of every cross connect: each position p
        /// becomes (lowest + highest - p) within its cross connect, so running it twice restores
        /// the original order.
        /// </summary>
        public static void ReverseAllCrossConnects(ModelState modelState)
        {
            Reverse(Guid.Empty);
        }

        /// <summary>
        /// Reverses the order of the terminals and paths of the cross connect whose GUID the
        /// ModelState's "GUID" holds. An empty GUID changes nothing.
        /// </summary>
        public static void ReverseSingleCrossConnect(ModelState modelState)
        {
            Guid crossConnectGuid = GuidHelper.ObjectToGuid(modelState.HashTable["GUID"]);
            if (crossConnectGuid == Guid.Empty) return;
            Reverse(crossConnectGuid);
        }

        static void Reverse(Guid crossConnectGuid)
        {
            ReversePositions(CrossTerminalSchema.TableOrViewName, CrossTerminalSchema.FdCrossConnectGUID, CrossTerminalSchema.FdPosition, crossConnectGuid);
            ReversePositions(CrossPathSchema.TableOrViewName, CrossPathSchema.FdCrossConnectGUID, CrossPathSchema.FdPosition, crossConnectGuid);
        }

        static void ReversePositions(string table, string parentField, string positionField, Guid crossConnectGuid)
        {
            IDAOManager dao = DAOFactory.CreateGeneralDAOManager(null);
            ICommandBuilder sql = dao.CreateCommandBuilder();
            sql.AppendRaw(
                "UPDATE x SET ", positionField, " = r.LowPos + r.HighPos - x.", positionField,
                " FROM ", table, " x INNER JOIN (SELECT ", parentField, " AS ParentGUID, MIN(", positionField, ") AS LowPos, MAX(", positionField, ") AS HighPos",
                " FROM ", table, " GROUP BY ", parentField, ") r ON x.", parentField, " = r.ParentGUID");
            if (crossConnectGuid != Guid.Empty)
                sql.Append(" WHERE x." + parentField + " = @0", crossConnectGuid);
            sql.Execute();
        }

        /// <summary>
        /// The buildings with a location, nearest first from (latitude, longitude); Distance is in
        /// miles (great-circle). With limitToConnectionsWithBuildingPairs only buildings that have a
        /// terminal in a connection group which also reaches a terminal of another building are
        /// listed. One table, "Building".
        /// </summary>
        public static DataSet LoadNearestBuildingList(double latitude, double longitude, bool limitToConnectionsWithBuildingPairs)
        {
            IDAOManager dao = DAOFactory.CreateGeneralDAOManager(null);
            ICommandBuilder sql = dao.CreateCommandBuilder();
            string lat = "b." + BuildingSchema.FdLatitude, lon = "b." + BuildingSchema.FdLongitude;
            sql.AppendRaw("SELECT b.", BuildingSchema.FdGUID, ", b.", BuildingSchema.FdBuildingName, ", b.", BuildingSchema.FdSiteGUID, ", ", lat, ", ", lon, ", ");
            sql.Append("3958.8 * 2 * ASIN(SQRT(POWER(SIN(RADIANS(" + lat + " - @0) / 2), 2) + COS(RADIANS(@0)) * COS(RADIANS(" + lat + ")) * POWER(SIN(RADIANS(" + lon + " - @1) / 2), 2))) AS Distance",
                       latitude, longitude);
            sql.AppendRaw(" FROM ", BuildingSchema.TableOrViewName, " b WHERE ", lat, " IS NOT NULL AND ", lon, " IS NOT NULL");
            if (limitToConnectionsWithBuildingPairs)
            {
                sql.AppendRaw(
                    " AND EXISTS (SELECT 1 FROM ", TerminalSchema.TableOrViewName, " t",
                    " INNER JOIN ", TerminalConnectionSchema.TableOrViewName, " tc ON tc.", TerminalConnectionSchema.FdTerminalGUID, " = t.GUID",
                    " INNER JOIN ", TerminalConnectionSchema.TableOrViewName, " tc2 ON tc2.", TerminalConnectionSchema.FdConnectionGroupGUID, " = tc.", TerminalConnectionSchema.FdConnectionGroupGUID,
                    " INNER JOIN ", TerminalSchema.TableOrViewName, " t2 ON t2.GUID = tc2.", TerminalConnectionSchema.FdTerminalGUID,
                    " WHERE t.BuildingGUID = b.", BuildingSchema.FdGUID, " AND t2.BuildingGUID <> b.", BuildingSchema.FdGUID, ")");
            }
            sql.AppendRaw(" ORDER BY Distance");
            using (DbCommand command = sql.BuildDbCommand(true))
            {
                DataSet data = dao.FillManager.FillDataSet(command, BuildingSchema.TableOrViewName);
                return data;
            }
        }
    }
}
