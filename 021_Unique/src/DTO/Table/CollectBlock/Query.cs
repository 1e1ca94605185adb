using Unique.CoreBase.Root.DAOCore;

namespace Unique.DTO.Table.CollectBlock
{
    // Maps to the table [CollectBlock] in the database
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        // Get a Query helper object for building dynamic sql
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Returns a new helper on every call, typed by this table's DTOBasic and SchemaName,
            // so callers never share one instance.
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
