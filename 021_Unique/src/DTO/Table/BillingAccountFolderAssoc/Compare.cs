/*
 * Compares two billing-account folder rows on GUID, BillingAccountGUID and FolderName, using
 * case-sensitive string equality for the folder name.
 */
using Unique.Utilities;

namespace Unique.DTO.Table.BillingAccountFolderAssoc
{
    public class Compare
    {

        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            var ret = true;

            if (first.GUID != second.GUID) return false;
            if (first.BillingAccountGUID != second.BillingAccountGUID) return false;
            if (first.FolderName != second.FolderName) return false;


            return ret;
        }

    }
}
