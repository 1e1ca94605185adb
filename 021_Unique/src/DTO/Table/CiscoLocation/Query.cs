/*
 * Binds CommonTableQuery to this table's DTOBasic. GetHelper returns a new InstanceTableQuery over
 * DTOBasic and SchemaName on every call.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

// 自動生成 DTO ソースに クエリメソッドを合成


namespace Unique.DTO.Table.CiscoLocation
{
    public class Query : CommonTableQuery<DTOBasic>
    {
       
		// ヘルパークラス
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
} 
