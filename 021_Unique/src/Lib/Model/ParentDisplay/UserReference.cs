/*
 * Extends the Display UserReference with login and previous-password collections, each declared by
 * a ForeignKey attribute from GUID to UserReferenceGUID in its table.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserReference

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserReference : Unique.Lib.Model.Display.UserReference
    {
        /// <summary>
        /// Uses the ParentDisplay UserLogin, so each login can carry its own maintenance-request
        /// list, giving a two-level tree under one reference.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UserLogin",
            TargetColumn = "UserReferenceGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.ParentDisplay.UserLogin> UserLoginRecords { get; set; }
        
        /// <summary>
        /// Target table is UserReferenceLastPasswords; elements are the Display
        /// UserReferenceLastPassword.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UserReferenceLastPasswords",
            TargetColumn = "UserReferenceGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UserReferenceLastPassword> UserReferenceLastPasswordRecords { get; set; }

        public UserReference()
        {
        }
    }

    #endregion
}
