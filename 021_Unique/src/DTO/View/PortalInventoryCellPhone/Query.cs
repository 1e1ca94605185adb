/*
 * Binds CommonQuery to the cell-phone inventory row type, DTOBasic.
 */
namespace Unique.DTO.View.PortalInventoryCellPhone
{
	public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
		public Query()
		{
		
		}
	} 
}
