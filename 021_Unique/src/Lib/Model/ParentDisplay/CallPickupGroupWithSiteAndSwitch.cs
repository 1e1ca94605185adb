/*
 * Re-declares the call pickup group with site and switch display model and adds no members.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class CallPickupGroupWithSiteAndSwitch : Unique.Lib.Model.Display.CallPickupGroupWithSiteAndSwitch
    {
    }
}
