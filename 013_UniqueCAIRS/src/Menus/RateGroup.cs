/*
 * Registers one rate-group view under ParentKey "CallRecordSettigns", the same string RateType
 * uses. The name "UCE Rate Groups" is also its security and search key.
 */
using Unique.CAIRS;
using Unique.CAIRS.Common;
using Unique.CAIRS.Editing;
using Unique.LMT.BusinessObjects;
using Unique.Meta;
using Unique.CAIRS.Conversion;
using System.Collections.Generic;
using Unique.CAIRS.Ajax;
using Unique.CAIRS.OrdersTroubles;
using Unique.CTGB;

namespace Unique.CAIRS.Menus
{
    public class RateGroup : MenuBase
    {
        public const string SharedMetaKey = "RateGroup";
        public const string SharedDbKey = "Rate Group";

        public RateGroup() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "UCE_RateGroups";
            Description = "View and edit Rate Groups dealing with call records.";
            ControlKey = "Views"; //No special services that need to be passed.
            ParentKey = "CallRecordSettigns";
        }

        public override void AddViewListItems()
        {
            // Schema "UCE_RateGroups" repeats PrimaryTableSchemaKey as a literal, so the two must
            // be changed together.
            AddViewListItem("UCE Rate Groups", "UCE_RateGroup.List", "UCE_RateGroup.LIST", "UCE_RateGroups", DoSecurityLimits("UCE Rate Groups"), DoSearchGroup("UCE Rate Groups"));
        }
    }
}
