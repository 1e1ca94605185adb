using Unique.Lib.NPoco;
using Unique.Lib.NPoco.Expressions;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Declares no members; columns are those of the Display base.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class AutoNumberPeerAssociation : Unique.Lib.Model.Display.AutoNumberPeerAssociation
    {
    }
}
