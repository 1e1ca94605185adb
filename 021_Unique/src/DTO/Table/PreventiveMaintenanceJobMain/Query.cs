using System;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.PreventiveMaintenanceJobMain
{
    /// <summary>
    /// 提供共同部分寫法  - PreventiveMaintenanceJobMain
    /// 
    /// 使用範例
    /// DTOxxxxx dto = new DTOxxxxx();
    /// DTOxxxxxQuery query = new DTOxxxxxQuery();
    /// query.SelectByPK(ref dto);
    /// Console.WriteLine(dto);
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        //取得指定schema的query api
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Each call creates a new helper that ties this table's DTOBasic to its SchemaName.
            // Nothing is cached between calls.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
