using System.Cairs.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.HELPER;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore.DAODataCommand.DAOCndFld;

namespace Unique.DTO.Table.BulkImportProjectHardwareDefault
{
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// New helper per call, pairing this table's DTOBasic with its SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
