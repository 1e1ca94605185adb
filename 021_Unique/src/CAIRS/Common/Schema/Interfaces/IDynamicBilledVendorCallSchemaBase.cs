namespace Unique.CAIRS.Common.Schema.Interfaces
{
    /// <summary>
    /// The columns of a table of dynamically billed vendor calls: the dynamic billing charge
    /// columns together with the call-detail columns.
    /// </summary>
    public interface IDynamicBilledVendorCallSchemaBase : IDynamicBilledVendorChargeSchemaBase, IVendorCallSchemaBase
    {
    }
}
