using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchSyncScriptArgs
{
   /// <summary>
   /// Simple query class to interface with Commons top level API.
   /// It is not possible to implement relationships against another table.
   /// </summary>
   public class Query : CommonTableQuery<DTOBasic>
   {
      public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
      {
         return new InstanceTableQuery<DTOBasic, SchemaName>();
      }
   }
}
