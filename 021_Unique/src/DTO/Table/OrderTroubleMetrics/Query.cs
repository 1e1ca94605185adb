using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.OrderTroubleMetrics
{
    //query instance of OrderTroubleMetrics
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a wrapper around the Query class that executes the queries and 
        /// returns the index of the new rows instead of a void.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        { return new InstanceTableQuery<DTOBasic, SchemaName>(); }
    }
}
