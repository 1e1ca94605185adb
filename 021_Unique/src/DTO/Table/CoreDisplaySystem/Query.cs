using Unique.CoreBase.DTO.Core;
using Unique.CoreBase.DTO.Search;
using Unique.CoreBase.DTO.SearchCondition;
using Unique.CoreBase.Root.ClassHelper;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore.DAODataCommand.CommandBuilder;
using Unique.DTO.Table.CoreDisplaySystem;

namespace Unique.DTO.Table.CoreDisplaySystem
{
  public class Query : CommonTableQuery<DTOBasic>
  {
    /// <summary>
    /// Returns a new helper on every call, pairing the row type with its column-name helper class.
    /// </summary>
    public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
    {
      return new InstanceTableQuery<DTOBasic, SchemaName>();
    }
  }
}
