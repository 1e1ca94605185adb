/*
 * Query type for ConnectivityListView rows, inheriting everything from CommonQuery.
 */
namespace Unique.DTO.View.ConnectivityListView
{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;

	public class Query : CommonQuery<DTOBasic>
	{
	}
}
