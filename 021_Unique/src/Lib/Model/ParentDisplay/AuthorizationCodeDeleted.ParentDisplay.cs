/*
 * Re-exposes the Display AuthorizationCodeDeleted model under ParentDisplay, adding no members of
 * its own.
 */
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AuthorizationCodeDeleted : Unique.Lib.Model.Display.AuthorizationCodeDeleted
    {
    }
}
