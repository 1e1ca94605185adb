/*
 * Closes the shared CommonQuery base over this namespace's DTOBasic row type, adding nothing else.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingRunVendorCallTotals
{
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        public Query()
        {
        }
	}

}
