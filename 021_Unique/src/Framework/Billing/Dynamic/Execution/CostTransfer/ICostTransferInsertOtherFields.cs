/*
 * An internal hook that adds extra fields to a cost transfer insert, given the transfer parameters
 * and type.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.MetaShared;
namespace Unique.Framework.Billing.Dynamic.Execution.CostTransfer
{
    interface ICostTransferInsertOtherFields
    {
        void InsertOtherFields(DAOSqlInsertIntoFieldHelper helper, TransferParams p_param, TransferType p_transferType);
    }
}
