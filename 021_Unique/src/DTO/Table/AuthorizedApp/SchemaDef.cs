using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.AuthorizedApp
{
	public partial class SchemaDef
	{
		/// <summary>
		/// AuthorizedApp{AUTHORIZED_APP}
		/// </summary>
		public const string TableOrViewName = "AuthorizedApp";
		/// <summary>
		/// FdGUID
		/// </summary>
		public const string FdGUID = "GUID";
		/// <summary>
		/// FdName
		/// </summary>
		public const string FdName = "Name";
		/// <summary>
		/// FdAuthorized
		/// </summary>
		public const string FdAuthorized = "Authorized";
	}
}
