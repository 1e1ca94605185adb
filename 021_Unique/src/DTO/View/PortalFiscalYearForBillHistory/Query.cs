/*
 * Ties the shared CommonQuery base to this view's DTOBasic row type.
 */
namespace Unique.DTO.View.PortalFiscalYearForBillHistory
{
	public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
		public Query()
		{
		
		}
	} 
}
