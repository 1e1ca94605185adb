/*
 * Extends the Display UCE_ZoneGroup with association and zone-time collections, each declared by a
 * ForeignKey attribute from this row's GUID to a ZoneGroupsGUID column.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UCE_ZoneGroup

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UCE_ZoneGroup : Unique.Lib.Model.Display.UCE_ZoneGroup
    {
        /// <summary>
        /// Link from GUID to UCE_CallDialRateZoneAssoc.ZoneGroupsGUID; UCE_RateGroup reaches the
        /// same table through RateGroupsGUID, so one association row can sit under both.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UCE_CallDialRateZoneAssoc",
            TargetColumn = "ZoneGroupsGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_CallDialRateZoneAssoc> UCE_CallDialRateZoneAssocRecords { get; set; }
        
        /// <summary>
        /// Link from GUID to UCE_ZoneTimes.ZoneGroupsGUID, the counterpart of the RateTypesGUID
        /// link declared on UCE_RateType.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UCE_ZoneTimes",
            TargetColumn = "ZoneGroupsGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_ZoneTime> UCE_ZoneTimeRecords { get; set; }

        public UCE_ZoneGroup()
        {
        }
    }

    #endregion
}
