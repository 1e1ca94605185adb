using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Helper;
using Unique.Utilities.DTO.Interface;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.Validation;
using Unique.CoreBase;
using Unique.CoreBase.MetaSchema;
using Unique.Utilities.CollectionHelper;
using Unique.CoreBase.Root.DAOCore.DAOSystemInfo;

namespace Unique.DTO.Table.CiscoCertificateOperation
{
	public class Query : CommonTableQuery <DTOBasic>
	{
		/// <summary>
		/// Returns a new helper on every call, pairing this table's DTOBasic and SchemaName.
		/// </summary>
		public static InstanceTableQuery <DTOBasic, SchemaName > GetHelper()
		{
			return new InstanceTableQuery <DTOBasic, SchemaName >();
		}
	}
}
