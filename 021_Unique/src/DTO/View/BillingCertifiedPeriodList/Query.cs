/*
 * Binds CommonQuery to DTOBasic, the BillingCertifiedPeriodList view row; adds nothing.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.BillingCertifiedPeriodList
{
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
