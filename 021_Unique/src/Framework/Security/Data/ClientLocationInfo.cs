using System;

namespace Unique.Framework.Security.Data
{
    /// <summary>
    /// Where the current login comes from: the client's address when serving a web request,
    /// else this machine's name.
    /// </summary>
    public static class ClientLocationInfo
    {
        public static string GetLocation()
        {
            System.Web.HttpContext context = System.Web.HttpContext.Current;
            if (context != null && context.Request != null && !string.IsNullOrEmpty(context.Request.UserHostAddress))
                return context.Request.UserHostAddress;
            return Environment.MachineName;
        }
    }
}
