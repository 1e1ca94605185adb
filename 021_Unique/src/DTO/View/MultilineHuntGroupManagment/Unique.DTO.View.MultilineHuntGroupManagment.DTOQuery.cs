/*
 * Specializes CommonQuery over this hunt group view's DTOBasic, with no body.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
namespace Unique.DTO.View.MultilineHuntGroupManagment
{
  public class Query : CommonQuery<DTOBasic>
  {
  }
}
