/*
 * Binds CommonQuery to DTOBasic, the BillingCertifiedBillsList view row; adds nothing.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BillingCertifiedBillsList
{
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
