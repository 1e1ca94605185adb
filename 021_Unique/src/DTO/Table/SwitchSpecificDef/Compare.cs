/*
 * Reports whether two SwitchSpecificDef records share GUID, metadata key and switch option; the
 * strings are compared by ordinal value, and a null argument throws.
 */
namespace Unique.DTO.Table.SwitchSpecificDef
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.MetadataKey != second.MetadataKey) return false;
            if (first.SwitchOption != second.SwitchOption) return false;
            return true;
        }
    }
}
