namespace Unique.Framework.Billing.Dynamic.Execution.CostTransfer
{
    /// <summary>
    /// The values of one cost transfer that ICostTransferInsertOtherFields.InsertOtherFields is given
    /// (no implementer reads a member yet).
    /// </summary>
    public class TransferParams
    {
    }
}
