using System.Data;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.ClassicBilling.CyclePlan.Model;
using Unique.Utilities.BaseClass;
using Search = Unique.Utilities.Search;

namespace Unique.Framework.ClassicBilling.CyclePlan.Data
{
    /// <summary>
    /// Loads the billing cycle plan of one account type.
    /// </summary>
    public class LoadByAccountType : DisposableBase
    {
        /// <summary>
        /// The account type's cycles in sequence order; an empty plan when it has none.
        /// </summary>
        public BillingCyclePlanModel LoadModel(Unique.DTO.Table.BillingAccount.AccountType accountType)
        {
            var search = new Search.Group(Search.SearchOperator.AND);
            search.AddItemToSearch(new Search.Item("Account_Type", "=", (byte)accountType, DbType.Byte));
            var plan = new BillingCyclePlanModel();
            plan.CycleList.AddRange(CommonQuery<BillingCycleModel>.List(search).OrderBy(c => c.Sequence));
            return plan;
        }

        protected override void DoDispose()
        {
        }
    }
}
