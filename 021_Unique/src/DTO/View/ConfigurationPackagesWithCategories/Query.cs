/*
 * Binds the shared CommonQuery base to this view's DTOBasic and adds no members.
 */
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ConfigurationPackagesWithCategories
{
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
