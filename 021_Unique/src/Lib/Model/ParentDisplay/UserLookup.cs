/*
 * Extends the Display UserLookup with notification and event-subscription collections, both
 * declared by ForeignKey attributes from this user's GUID to a UserGUID column in their tables.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserLookup

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserLookup : Unique.Lib.Model.Display.UserLookup
    {
        /// <summary>
        /// Link from GUID to Notification.UserGUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "Notification",
            TargetColumn = "UserGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.Notification> NotificationRecords { get; set; }
        
        /// <summary>
        /// Link from GUID to EventSubscription.UserGUID, the same key column name as the
        /// notification link but in a separate table.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "EventSubscription",
            TargetColumn = "UserGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.EventSubscription> EventSubscriptionRecords { get; set; }

        public UserLookup()
        {
        }
    }

    #endregion
}
