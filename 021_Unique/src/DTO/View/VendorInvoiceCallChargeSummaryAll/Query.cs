/*
 * Gives VendorInvoiceCallChargeSummaryAll rows a query class through CommonQuery, adding no
 * members of its own.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.DTO.View.VendorInvoiceCallChargeSummaryAll;


namespace Unique.DTO.View.VendorInvoiceCallChargeSummaryAll
{
	public class Query : CommonQuery<DTOBasic>
	{ 
		
	}
	
}
