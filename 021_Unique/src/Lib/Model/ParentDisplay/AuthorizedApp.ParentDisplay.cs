/*
 * Re-exposes the Display AuthorizedApp model in ParentDisplay, adding no members.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AuthorizedApp : Unique.Lib.Model.Display.AuthorizedApp
    {
    }
}
