/*
 * Attaches the reserved-item record to the shared query base; GetHelper returns a new helper typed
 * with the record and SchemaName.
 */
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.Table.UserReservedItems {
  public class Query : CommonTableQuery<DTOBasic>
  {


    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }

  }
}
