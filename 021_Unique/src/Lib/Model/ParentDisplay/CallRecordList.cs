/*
 * Re-declares the call record list display model and adds no members.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class CallRecordList : Unique.Lib.Model.Display.CallRecordList
    {
    }
}
