/*
 * Binds SwitchCard rows (DTOBasic) to the common table query base.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.Table.SwitchCard
{
    public partial class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Each call returns a fresh helper paired with this namespace's SchemaName column
            // names.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
