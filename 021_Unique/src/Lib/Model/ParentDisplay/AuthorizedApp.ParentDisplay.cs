using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.NPoco.Expressions;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// No child collections here; mapping comes from the Display class.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class AuthorizedApp : Unique.Lib.Model.Display.AuthorizedApp
    {
    }
}
