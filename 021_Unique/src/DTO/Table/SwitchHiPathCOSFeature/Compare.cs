/*
 * Tests two Switch HiPath COS Feature records on all seven columns in declaration order. It
 * returns false at the first mismatch and true only when every column agrees.
 */
namespace Unique.DTO.Table.SwitchHiPathCOSFeature
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if (first.GUID != second.GUID)
                return false;

            // The three string columns compare by content; null equals null but not an empty
            // string.
            if (first.COSFeatureName != second.COSFeatureName)
                return false;

            if (first.AddFeatureCode != second.AddFeatureCode)
                return false;

            if (first.DeleteFeatureCode != second.DeleteFeatureCode)
                return false;

            if (first.Voice != second.Voice)
                return false;

            if (first.Fax != second.Fax)
                return false;

            if (first.Data != second.Data)
                return false;

            return true;
        }
    }
}
