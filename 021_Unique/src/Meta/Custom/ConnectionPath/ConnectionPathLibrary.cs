/*
 * Inserts ConnectionPath rows, one per path number in an inclusive range, all with the group and
 * flag values taken from a CreatePairRangePack. CreateRange drives the loop, and CreateRangeRecord
 * issues one insert per number with a fresh GUID. A failing insert loses only that number, and the
 * loop goes on.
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
    public class ConnectionPathLibrary
    {
        public static void CreateRange(CreatePairRangePack createPairRangePack)
        {
            // Both ends are included: begin 5 and end 7 insert path numbers 5, 6 and 7. If begin
            // is greater than end, nothing is inserted.
            for(int i = createPairRangePack.begin; i <= createPairRangePack.end; i++)
            {
                CreateRangeRecord(i, createPairRangePack);
            }
        }

        public static void CreateRangeRecord(int pair, CreatePairRangePack createPairRangePack)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");
            
            sql.Append("insert into ConnectionPath (GUID, ConnectionGroupGUID, Path_Number, Reserved, Working, Protected, Loaded, Path_Information, Path_Misc_1, Path_Misc_2)");
            // Values bind by position to the ten listed columns. A new GUID is made on each call;
            // the other values come from the pack.
            sql.Append("select @0, @1, @2, @3, @4, @5, @6, @7, @8, @9", Guid.NewGuid(), createPairRangePack.connectionGuid, pair, createPairRangePack.reserved, createPairRangePack.working,
                createPairRangePack.protect, createPairRangePack.loaded, createPairRangePack.info, createPairRangePack.misc1, createPairRangePack.misc2);

            try
            {
                cairs.Execute(sql);
            }
            catch(Exception e)
            {
                // We catch this exception because we do not want the whole loop to end due to this call failing.
                // This call should fail if a value with this PK already exists in the table
            }
        }
    }
}
