/*
 * Extends the Display User_Main with three collections, each declared by a ForeignKey attribute
 * from this user's GUID to a user-key column in another table. Two links use UserGUID and one uses
 * AssignedUserGUID.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.User_Main

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class User_Main : Unique.Lib.Model.Display.User_Main
    {
        /// <summary>
        /// Link from GUID to WorkCenterMetrics.UserGUID; elements are the Display WorkCenterMetric.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "WorkCenterMetrics",
            TargetColumn = "UserGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.WorkCenterMetric> WorkCenterMetricRecords { get; set; }
        
        /// <summary>
        /// Link from GUID to OrderTroubleMetrics.UserGUID; elements are the Display
        /// OrderTroubleMetric.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "OrderTroubleMetrics",
            TargetColumn = "UserGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.OrderTroubleMetric> OrderTroubleMetricRecords { get; set; }
        
        /// <summary>
        /// Matches on AssignedUserGUID; the unqualified element type resolves to a ParentDisplay
        /// class of that name if one exists, otherwise to the Display one.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "OrderTroubleWorkCenterAssoc",
            TargetColumn = "AssignedUserGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<OrderTroubleWorkCenterAssoc> OrderTroubleWorkCenterAssocRecords { get; set; }

        public User_Main()
        {
        }
    }

    #endregion
}
