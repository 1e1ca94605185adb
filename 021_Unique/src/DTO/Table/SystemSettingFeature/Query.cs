/*
 * Binds the SystemSettingFeature row type to the shared table-query base class and returns a query
 * helper typed with this table's SchemaName.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

// This file is generated from the table database
namespace Unique.DTO.Table.SystemSettingFeature
{
    public class Query : CommonTableQuery<DTOBasic>
    {

        public static InstanceTableQuery<DTOBasic, global::Unique.DTO.Table.SystemSettingFeature.SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, global::Unique.DTO.Table.SystemSettingFeature.SchemaName>();            
        }
    }
}
