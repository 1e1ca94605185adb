/*
 * Binds the shared CommonQuery base to this view's DTOBasic and adds no members of its own.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.View.SwitchHuntGroupMemberView;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.SwitchHuntGroupMemberView
{

	public class Query : CommonQuery<DTOBasic>
  {
  }
}
