/*
 * Registers one rate-type view under the same "CallRecordSettigns" parent as RateGroup and with
 * the same layout: a single item whose name serves as its security and search key.
 */
using System;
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
    public class RateType : MenuBase
    {
        public const string SharedMetaKey = "RateType";
        public const string SharedDbKey = "Rate Type";

        public RateType() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "UCE_RateTypes";
            Description = "View and edit Rate Type dealing with call records.";
            ControlKey = "Views"; //No special services that need to be passed.
            ParentKey = "CallRecordSettigns";
        }

        public override void AddViewListItems()
        {
            // The view and action keys are UCE_RateType plus .List and .LIST, and the schema
            // repeats PrimaryTableSchemaKey.
            AddViewListItem("UCE Rate Types", "UCE_RateType.List", "UCE_RateType.LIST", "UCE_RateTypes", DoSecurityLimits("UCE Rate Types"), DoSearchGroup("UCE Rate Types"));
        }
    }
}
