/*
 * Re-exposes the Display AutoNumberPeerAssociation model in ParentDisplay, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AutoNumberPeerAssociation : Unique.Lib.Model.Display.AutoNumberPeerAssociation
    {
    }
}
