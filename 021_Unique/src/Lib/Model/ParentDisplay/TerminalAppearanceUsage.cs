/*
 * Parent-display form of terminal appearance usage, adding nothing to its base.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class TerminalAppearanceUsage : Unique.Lib.Model.Display.TerminalAppearanceUsage {


    }

}
