/*
 * Builds a fresh InstanceTableQuery over this namespace's DTOBasic and SchemaName on each
 * GetHelper call, matching the per-table Query classes above.
 */
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CustomDropdownField
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            InstanceTableQuery<DTOBasic, SchemaName> e = new InstanceTableQuery<DTOBasic, SchemaName>();
            return e;
        }
    }
}
