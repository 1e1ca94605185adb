/*
 * Binds CommonQuery to this view's DTOBasic and adds no members.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BillingRunCostTransferInvoices
{
	public class Query : CommonQuery<DTOBasic>
	{
		
	}
}
