/*
 * Subclasses the Display UM8700MailboxDistributionList under ParentDisplay, marked ExplicitColumns
 * and DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UM8700MailboxDistributionList

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UM8700MailboxDistributionList : Unique.Lib.Model.Display.UM8700MailboxDistributionList
    {
        public UM8700MailboxDistributionList()
        {
        }
    }

    #endregion
}
