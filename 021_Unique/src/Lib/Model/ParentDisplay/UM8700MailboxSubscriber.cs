/*
 * Subclasses the Display UM8700MailboxSubscriber under ParentDisplay, marked ExplicitColumns and
 * DisplayModel, with an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UM8700MailboxSubscriber

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UM8700MailboxSubscriber : Unique.Lib.Model.Display.UM8700MailboxSubscriber
    {
        public UM8700MailboxSubscriber()
        {
        }
    }

    #endregion
}
