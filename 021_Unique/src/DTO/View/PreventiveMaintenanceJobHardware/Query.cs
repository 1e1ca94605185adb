/*
 * Binds the inherited CommonQuery behaviour to the hardware view's DTOBasic row type.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobHardware {
using System.Data.SqlClient;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

public class Query : CommonQuery<DTOBasic>  {
    public Query() {
    }
    
}
}
