using System;

namespace Unique.Framework.Security.Exceptions
{
    /// <summary>Raised when the user's privileges do not include the action asked for.</summary>
    public class ActionNotAuthorizedException : ApplicationException
    {
        public ActionNotAuthorizedException(string actionKey, string userName)
            : base("The user " + userName + " is not authorized to perform the action " + actionKey + ".")
        {
            ActionKey = actionKey;
            UserName = userName;
        }

        public string ActionKey { get; }
        public string UserName { get; }
    }

    public static class Helper
    {
        /// <summary>Throws ActionNotAuthorizedException for the action key and user name.</summary>
        public static void ThrowActionNotAuthorizedException(string actionKey, string userName)
        {
            throw new ActionNotAuthorizedException(actionKey, userName);
        }
    }
}
