/*
 * Gives disjointed-record rows the shared table query base; GetHelper builds a new schema-aware
 * helper on each call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.MatchDisjointedRecord
{
    public class Query : CommonTableQuery<DTOBasic>
    {

        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName> ();
        }
    }

}
