/*
 * Gives the BulkImportProjectCellPhoneDefault namespace the same query entry point as the other
 * table namespaces: each GetHelper call returns a new InstanceTableQuery typed on its DTOBasic and
 * SchemaName.
 */
using System.Linq.Expressions;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BulkImportProjectCellPhoneDefault
{
    public class Query : CommonTableQuery<DTOBasic>
    {
	
	public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
	    {
		return new InstanceTableQuery<DTOBasic, SchemaName>();
	    }
	
    }
}
