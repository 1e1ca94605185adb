/*
 * Binds the shared table-query base to CoreDisplayKey rows; GetHelper returns a fresh helper
 * pairing DTOBasic with SchemaName.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.CoreDisplayKey;

namespace Unique.DTO.Table.CoreDisplayKey
{
  public class Query : CommonTableQuery<DTOBasic>
  {
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
