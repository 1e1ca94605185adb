/*
 * Re-declares the call pickup group member detail display model and adds no members.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class CallPickupGroupMemberDetail : Unique.Lib.Model.Display.CallPickupGroupMemberDetail
    {
    }
}
