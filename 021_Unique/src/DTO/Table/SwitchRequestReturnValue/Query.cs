/*
 * Query class for SwitchRequestReturnValue rows; GetHelper returns a new table query typed by
 * DTOBasic and SchemaName on each call.
 */
using Unique.CoreBase;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.Table.SwitchRequestReturnValue
{
	public class Query: CommonTableQuery<DTOBasic>
	{
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

	}
}
