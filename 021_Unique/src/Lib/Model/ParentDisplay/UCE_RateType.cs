/*
 * Extends the Display UCE_RateType with rate and zone-time collections, both declared through
 * ForeignKey attributes from this row's GUID to RateTypesGUID columns in other tables.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UCE_RateType

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UCE_RateType : Unique.Lib.Model.Display.UCE_RateType
    {
        /// <summary>
        /// Link from GUID to UCE_Rates.RateTypesGUID, so a rate can appear both here and under the
        /// rate group that owns it.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UCE_Rates",
            TargetColumn = "RateTypesGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_Rate> UCE_RateRecords { get; set; }
        
        /// <summary>
        /// Link from GUID to UCE_ZoneTimes.RateTypesGUID; UCE_ZoneGroup links to the same table
        /// through ZoneGroupsGUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UCE_ZoneTimes",
            TargetColumn = "RateTypesGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_ZoneTime> UCE_ZoneTimeRecords { get; set; }

        public UCE_RateType()
        {
        }
    }

    #endregion
}
