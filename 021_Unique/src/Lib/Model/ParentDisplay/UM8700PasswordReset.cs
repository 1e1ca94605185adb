/*
 * Subclasses the Display UM8700PasswordReset under ParentDisplay, marked ExplicitColumns and
 * DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UM8700PasswordReset

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UM8700PasswordReset : Unique.Lib.Model.Display.UM8700PasswordReset
    {
        public UM8700PasswordReset()
        {
        }
    }

    #endregion
}
