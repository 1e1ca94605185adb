/*
 * Re-exposes the Display AutoNumberSchema model in ParentDisplay, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AutoNumberSchema : Unique.Lib.Model.Display.AutoNumberSchema
    {
    }
}
