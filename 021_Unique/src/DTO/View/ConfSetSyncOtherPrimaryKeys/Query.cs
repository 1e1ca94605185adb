/*
 * Declares an empty query type over CommonQuery of DTOBasic, adding no members.
 */
using Unique.DTO.View.ConfSetSyncOtherPrimaryApp;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ConfSetSyncOtherPrimaryKeys
{
	public class Query : CommonQuery<DTOBasic>
	{
		public Query()
		{
		}
	}
}
