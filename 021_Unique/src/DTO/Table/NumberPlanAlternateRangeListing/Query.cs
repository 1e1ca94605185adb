/*
 * GetHelper builds an InstanceTableQuery typed with this table's DTOBasic and SchemaName, and each
 * call creates a fresh, unshared instance.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.NumberPlanAlternateRangeListing
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            InstanceTableQuery<DTOBasic, SchemaName> result = new InstanceTableQuery<DTOBasic, SchemaName>();
            return (result);
        }

    }
}
