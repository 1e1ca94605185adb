using Unique.CoreBase.DTO.Pojo;
using Unique.CoreBase.Root;
using Unique.Utilities.DTO.Helper;
using Unique.Utilities.DTO.Reflection.Db.Schema;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Base.Utilities;
using Unique.UtilityBase.Root;


namespace Unique.DTO.Table.UserReference {
  public class Query : CommonTableQuery<DTOBasic>
  {


    /// <summary>
    /// A new helper each call, bound to SchemaName so column names share one source.
    /// </summary>
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }

  }
}
