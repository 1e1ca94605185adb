using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.VendorMediaImportTemplate
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper on every call; the instance is not shared.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
