/*
 * Provides a query class for VendorInvoiceCallDetailSingle rows through CommonQuery.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.DTO.View.VendorInvoiceCallDetailSingle;


namespace Unique.DTO.View.VendorInvoiceCallDetailSingle
{
	public class Query : CommonQuery<DTOBasic>
	{ 
		
	}
	
}
