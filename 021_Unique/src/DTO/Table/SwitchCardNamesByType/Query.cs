/*
 * Binds rows of the "Switch Cards" table, keyed on card name, card type and switch type, to the
 * common query base.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.Table.SwitchCardNamesByType
{
    public partial class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
