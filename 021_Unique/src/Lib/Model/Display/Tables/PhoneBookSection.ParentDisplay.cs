/*
 * Empty subclass that reuses all of Display.PhoneBookSection's mapped columns unchanged.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class PhoneBookSection : Unique.Lib.Model.Display.PhoneBookSection
    {
    }
}
