/*
 * Extends the Display UCE_RateGroup with two child collections, each declared by a ForeignKey
 * attribute from this row's GUID to a RateGroupsGUID column. The empty constructor leaves both
 * null.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UCE_RateGroup

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UCE_RateGroup : Unique.Lib.Model.Display.UCE_RateGroup
    {
        /// <summary>
        /// Link from GUID to RateGroupsGUID in UCE_CallDialRateZoneAssoc; UCE_ZoneGroup declares a
        /// link into the same table on ZoneGroupsGUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UCE_CallDialRateZoneAssoc",
            TargetColumn = "RateGroupsGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_CallDialRateZoneAssoc> UCE_CallDialRateZoneAssocRecords { get; set; }
        
        /// <summary>
        /// Same GUID source, pointing at RateGroupsGUID in UCE_Rates; elements are the Display
        /// UCE_Rate, not the ParentDisplay subclass.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UCE_Rates",
            TargetColumn = "RateGroupsGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_Rate> UCE_RateRecords { get; set; }

        public UCE_RateGroup()
        {
        }
    }

    #endregion
}
