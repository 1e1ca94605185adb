// Stand-in for the item-type rules of the dynamic billing engine's enhanced customer codes (which
// configured item types take a customer code, and whose customer code associations may be edited
// from the configured item). No part holds the engine; these checks do no work.
using Unique.DTO.Table.BilledAssignment;
using Unique.Utilities;

namespace Unique.Framework.Billing.Dynamic
{
    /// <summary>
    /// Stand-in: the dynamic billing engine is not part of this build; each check throws to say so.
    /// </summary>
    public static class CustomerCodeItemTypes
    {
        private const string NotInBuild = "The dynamic billing engine is not part of this build.";

        public static bool AllowAssocEditingFromBilledAssignment(ItemType itemType)
        {
            throw new UniqueException(NotInBuild);
        }

        public static bool CheckCustCodeByItemType(ItemType itemType)
        {
            throw new UniqueException(NotInBuild);
        }
    }
}
