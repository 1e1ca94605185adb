using System.Web;
using Unique.Framework.Security.Data;
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.Meta.Security
{
    /// <summary>
    /// Authorizes the user of the current web request.
    /// </summary>
    public static class AuthorizationManager
    {
        /// <summary>
        /// The privileges of the user the current web request is authenticated as: by the client
        /// certificate when the request carries one (with the request's Windows user name as the
        /// related user), else by the request's Windows user name. Throws when there is no web
        /// request, it is not authenticated, or the user is revoked or not authorized.
        /// </summary>
        public static WebAuthorization AuthorizeWeb()
        {
            HttpContext context = HttpContext.Current;
            if (context == null)
            {
                throw new UniqueException("There is no web request to authorize.");
            }
            string userName = context.User != null && context.User.Identity != null && context.User.Identity.IsAuthenticated ? context.User.Identity.Name : null;

            UserPrivileges privileges;
            if (context.Request.ClientCertificate != null && context.Request.ClientCertificate.IsPresent)
            {
                privileges = StandardActions.LoadUserPrivileges(context.Request.ClientCertificate.Certificate, userName);
            }
            else if (!string.IsNullOrEmpty(userName))
            {
                privileges = StandardActions.LoadUserPrivileges(userName);
            }
            else
            {
                throw new UniqueException("The web request is not authenticated.");
            }

            if (privileges.IsRevoked() || !privileges.IsAuthorized())
            {
                throw new UniqueException("The user " + privileges.UserName + " is not authorized.");
            }
            return new WebAuthorization(privileges);
        }
    }

    /// <summary>
    /// The outcome of AuthorizationManager.AuthorizeWeb: the authorized user's privileges.
    /// </summary>
    public class WebAuthorization
    {
        public UserPrivileges Privileges { get; private set; }

        public WebAuthorization(UserPrivileges privileges)
        {
            Privileges = privileges;
        }
    }
}
