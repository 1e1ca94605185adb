using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.WorkPackageList
{


	/// <summary>
	/// Binds CommonQuery to this view's DTOBasic row and adds no members.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}

}
