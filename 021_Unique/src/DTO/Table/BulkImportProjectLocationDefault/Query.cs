using System.Cairs.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.HELPER;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore.DAODataCommand.DAOCndFld;

namespace Unique.DTO.Table.BulkImportProjectLocationDefault
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// New helper per call, binding this table's DTOBasic to its SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
