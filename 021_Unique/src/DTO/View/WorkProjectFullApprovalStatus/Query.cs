/*
 * Binds CommonQuery to the WorkProjectFullApprovalStatus DTOBasic through a constructor-only
 * subclass.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
//@[betsAddView]

namespace Unique.DTO.View.WorkProjectFullApprovalStatus
{
	public class Query : CommonQuery<DTOBasic>
	{
       //@[betsAddConstQuery]
	
		//@[beforeAddCustomCodes]
		
		//@[betsAddCustomCodes]
		public Query()
			: base()
		{
		}
	}
}
