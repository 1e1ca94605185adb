using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BulkImportWorkOrder
{
    /// <summary>
    /// Query of the table named BulkImportWorkOrder.
    /// </summary>    
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// A query object to operate on the  table source named BulkImportWorkOrder.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Each call builds a new helper instance, typed on DTOBasic and this table's
            // SchemaName.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
