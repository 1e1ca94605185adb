/*
 * Query class for VendorInvoice rows built on CommonTableQuery<DTOBasic>; GetHelper returns a new
 * InstanceTableQuery typed by DTOBasic and SchemaName on each call.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.VendorInvoice
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.
            InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.
                InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
