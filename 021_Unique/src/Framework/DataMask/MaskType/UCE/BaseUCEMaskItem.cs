namespace Unique.Framework.DataMask.MaskType.UCE
{
    /// <summary>
    /// A mask type of the call data collection (UCE): its key as a mask names it, what it does,
    /// and the field it is applied to.
    /// </summary>
    public abstract class BaseUCEMaskItem : IUCEMaskItem
    {
        public abstract string Key { get; }

        public abstract string Description { get; }

        public Unique.Meta.DBSchema.FieldDefinition MetaField { get; set; }
    }
}
