/*
 * Extends the Display UM8700Mailbox with four child collections, each declared by a ForeignKey
 * attribute from this mailbox's GUID to a UM8700MailboxGUID column in its own table. Every element
 * type is written fully qualified as the Display class, so the ParentDisplay subclasses of the
 * same names are not used here. The empty constructor leaves all four null.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UM8700Mailbox

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UM8700Mailbox : Unique.Lib.Model.Display.UM8700Mailbox
    {
        /// <summary>
        /// Link from GUID to UM8700MailboxCallProcessor.UM8700MailboxGUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UM8700MailboxCallProcessor",
            TargetColumn = "UM8700MailboxGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UM8700MailboxCallProcessor> UM8700MailboxCallProcessorRecords { get; set; }
        
        /// <summary>
        /// Link from GUID to UM8700MailboxDistributionList.UM8700MailboxGUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UM8700MailboxDistributionList",
            TargetColumn = "UM8700MailboxGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UM8700MailboxDistributionList> UM8700MailboxDistributionListRecords { get; set; }
        
        /// <summary>
        /// Link from GUID to UM8700MailboxSubscriber.UM8700MailboxGUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UM8700MailboxSubscriber",
            TargetColumn = "UM8700MailboxGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UM8700MailboxSubscriber> UM8700MailboxSubscriberRecords { get; set; }
        
        /// <summary>
        /// Link from GUID to UM8700PasswordReset.UM8700MailboxGUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UM8700PasswordReset",
            TargetColumn = "UM8700MailboxGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UM8700PasswordReset> UM8700PasswordResetRecords { get; set; }

        /// <summary>
        /// Runs only the base parameterless constructor; none of the collections are set.
        /// </summary>
        public UM8700Mailbox()
        {
        }
    }

    #endregion
}
