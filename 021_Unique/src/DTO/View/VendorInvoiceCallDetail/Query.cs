/*
 * Exposes VendorInvoiceCallDetail rows through CommonQuery, with no added members.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.DTO.View.VendorInvoiceCallDetail;


namespace Unique.DTO.View.VendorInvoiceCallDetail
{
	public class Query : CommonQuery<DTOBasic>
	{ 
		
	}
	
}
