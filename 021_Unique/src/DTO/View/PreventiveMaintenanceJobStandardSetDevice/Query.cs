using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.DTO.Validation;
using Unique.Lib.DTO;
using Unique.Lib.NPoco;
using Validation = Unique.DTO.Validation;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PreventiveMaintenanceJobStandardSetDevice
{
	  /// <summary>
	  /// All behaviour is inherited from CommonQuery. The unqualified DTOBasic resolves to this
	  /// namespace's standard-set device row.
	  /// </summary>
	  public class Query : CommonQuery<DTOBasic>
    {
	  }
}
