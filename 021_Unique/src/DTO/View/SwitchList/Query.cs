/*
 * Specialises CommonQuery for SwitchList's DTOBasic, which reads SwitchView.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.View.SwitchList;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.SwitchList
{

	public class Query : CommonQuery<DTOBasic>
  {
  }
}
