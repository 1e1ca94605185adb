/*
 * Exposes table queries for ArchiveHistory; GetHelper returns a new InstanceTableQuery pairing
 * DTOBasic with SchemaName on each call.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.UtilityBase;
using Unique.Utilities;

namespace Unique.DTO.Table.ArchiveHistory
{
 public class Query : CommonTableQuery<DTOBasic>
{
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
        return new InstanceTableQuery<DTOBasic,SchemaName>();
    }
}
}
