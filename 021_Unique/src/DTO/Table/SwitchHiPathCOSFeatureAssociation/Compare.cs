/*
 * Treats two association records as matching only when the row GUID and both linked GUIDs are
 * equal, stopping at the first difference.
 */
namespace Unique.DTO.Table.SwitchHiPathCOSFeatureAssociation
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if (first.GUID != second.GUID)
                return false;

            if (first.COSGUID != second.COSGUID)
                return false;

            if (first.COSFeatureGUID != second.COSFeatureGUID)
                return false;

            return true;
        }
    }
}
