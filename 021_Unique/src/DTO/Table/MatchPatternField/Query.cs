/*
 * Gives pattern field rows the shared table query base; GetHelper builds a new schema-aware helper
 * on each call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.MatchPatternField
{
    public class Query : CommonTableQuery<DTOBasic>
    {

        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName> ();
        }
    }

}
