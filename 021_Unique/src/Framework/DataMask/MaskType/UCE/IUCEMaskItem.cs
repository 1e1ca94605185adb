/*
 * A mask item identified by a key and tied to a metadata field definition.
 */
namespace Unique.Framework.DataMask.MaskType.UCE
{
    public interface IUCEMaskItem
    {
        string Key { get; }
        Unique.Meta.DBSchema.FieldDefinition MetaField { get; set; }
    }
}
