/*
 * Subclasses the Display UM8700MailboxCallProcessor under ParentDisplay, marked ExplicitColumns
 * and DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UM8700MailboxCallProcessor

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UM8700MailboxCallProcessor : Unique.Lib.Model.Display.UM8700MailboxCallProcessor
    {
        public UM8700MailboxCallProcessor()
        {
        }
    }

    #endregion
}
