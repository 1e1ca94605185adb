/*
 * Binds the shared CommonQuery type to this view's DTOBasic rows, adding nothing.
 */
using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PreventiveMaintenanceJobSubscribers
{
	  public class Query : CommonQuery<DTOBasic>
    {
	  }
}
