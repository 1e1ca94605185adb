/*
 * Binds CommonQuery to this DTOBasic, although that class has no GUID property.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.View.SwitchRequestParameterDetailed;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.SwitchRequestParameterDetailed
{

	public class Query : CommonQuery<DTOBasic>
  {
  }
}
