/*
 * Lists the connection groups linked to a building, giving each group's GUID and name. The query
 * walks building to terminal, terminal-connection and connection group by GUID joins.
 */
using System.Collections.Generic;
using Unique.Lib.Model.Display;
using Unique.Lib.Model.Entity;
using Unique.Lib.Model.Meta;
using Unique.Lib.NPoco;

namespace Unique.Meta.Custom.Building
{
    public class BuildingConnectionInfoLib
    {
        public static List<ConnectionItem> FetchConnectionItems(string BuildingGUID)
        {
            var db = new CairsSqlServerDB();
                var sql = Sql.Builder;
                sql.Append("select cg.GUID, cg.Connection_Name");
                sql.Append("from Building b");
                sql.Append("join Terminal t on b.GUID = t.BuildingGUID");
                sql.Append("join TerminalConnection tc on t.GUID = tc.TerminalGUID");
                sql.Append("join ConnectionGroup cg on tc.ConnectionGroupGUID = cg.GUID");
                // The building GUID is passed as parameter @0, not spliced into the SQL text.
                // There is no DISTINCT, so a group reached through several terminal connections
                // comes back once per row.
                sql.Append("where b.GUID = @0", BuildingGUID);

                return db.Fetch<ConnectionItem>(sql);
        }
    }

    public class ConnectionItem
    {
        public System.Guid GUID { get; set; }
        public string Connection_Name { get; set; }
    }
}
