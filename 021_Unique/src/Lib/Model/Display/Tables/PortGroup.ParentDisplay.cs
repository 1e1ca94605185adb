/*
 * Empty subclass that reuses all of Display.PortGroup's mapped columns unchanged.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class PortGroup : Unique.Lib.Model.Display.PortGroup
    {
    }
}
