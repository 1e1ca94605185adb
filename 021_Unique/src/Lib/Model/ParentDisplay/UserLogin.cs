/*
 * Extends the Display UserLogin with maintenance requests linked by a ForeignKey attribute from
 * GUID to UserLoginGUID; UserReference holds lists of this subclass.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserLogin

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserLogin : Unique.Lib.Model.Display.UserLogin
    {
        /// <summary>
        /// Elements are the Display UserMaintenanceRequest; the empty constructor leaves the
        /// collection null.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UserMaintenanceRequest",
            TargetColumn = "UserLoginGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UserMaintenanceRequest> UserMaintenanceRequestRecords { get; set; }

        public UserLogin()
        {
        }
    }

    #endregion
}
