/*
 * Query class for CiscoCtiRoutePoint; GetHelper builds a new InstanceTableQuery typed with
 * DTOBasic and SchemaName on each call.
 */
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using System.Data.SqlClient;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoCtiRoutePoint
{
	public class Query : CommonTableQuery<DTOBasic>
    {
		#region "INSTANCE INTERFACE"
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
		#endregion
    }
}
