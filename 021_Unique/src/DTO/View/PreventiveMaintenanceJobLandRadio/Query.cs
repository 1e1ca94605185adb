/*
 * Binds the inherited CommonQuery behaviour to the land radio view's DTOBasic type.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobLandRadio {
using System.Data.SqlClient;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

public class Query : CommonQuery<DTOBasic>  {
    public Query() {
    }
    
}
}
