/*
 * Kind of cost transfer: refund, parameter charge or query charge. It is int-backed with the
 * implicit values 0, 1 and 2.
 */
using Unique.Framework.Billing.Dynamic.Model;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.SqlHelper;
using Unique.Framework.Billing.Dynamic.Execution.Refund;

namespace Unique.Framework.Billing.Dynamic.Execution.CostTransfer
{
    public enum TransferType
    {
        Refund,
        ParameterCharge,
        QueryCharge
    }   
}
