/*
 * Static entry points for loading user privileges. Each call creates a certificate, Windows or
 * portal loader in a using block, so the loader's database commands are released as soon as the
 * result returns. UpdateRevokedStatus asks the three loaders in turn to refresh a model's state
 * and stops at the first that reports it handled the model. It then ends the web session of a user
 * who is now revoked or unauthorized.
 */
using System;
using System.Web;
using Unique.CoreBase.Root;
using Unique.Framework.Security.Model;


namespace Unique.Framework.Security.Data
{
public class StandardActions
{
    public static UserPrivileges LoadUserPrivileges(byte[] certBytes, string relatedWindowsUserName)
    {
        using (CertificatePrivilegesLoader loader = new CertificatePrivilegesLoader())
        {
            return loader.Load(certBytes, relatedWindowsUserName);
        }
    }

    /// <summary>
    /// createUserIfMissing defaults to true and is passed straight to the Windows loader.
    /// </summary>
    public static UserPrivileges LoadUserPrivileges(string userName, bool createUserIfMissing = true)
    {
        using (WindowsPrivilegesLoader loader = new WindowsPrivilegesLoader())
        {
            return loader.Load(userName, createUserIfMissing);
        }
    }

    public static UserPrivileges LoadCachedUserPrivileges(UserPrivileges userPrivs)
    {
        using (WindowsPrivilegesLoader loader = new WindowsPrivilegesLoader())
        {
            return loader.LoadCachedUserPrivileges(userPrivs);
        }
    }

    public static UserPrivileges LoadPortalPrivileges(byte[] certBytes, string relatedWindowsUserName)
    {
        using (PortalPrivilegesLoader loader = new PortalPrivilegesLoader())
        {
            return loader.Load(certBytes, relatedWindowsUserName);
        }
    }

    public static UserPrivileges LoadPortalPrivileges(string userName)
    {
        using (PortalPrivilegesLoader loader = new PortalPrivilegesLoader())
        {
            return loader.Load(userName);
        }
    }

    public static UserPrivileges LoadPortalPrivileges(string userName, string password)
    {
        using (PortalPrivilegesLoader loader = new PortalPrivilegesLoader())
        {
            return loader.Load(userName, password);
        }
    }

    public static void UpdateRevokedStatus(UserPrivileges userModel)
    {
        // The certificate, Windows and portal loaders are tried in that order; an empty branch
        // means that loader has already written CurrentState.
        if (CertificatePrivilegesLoader.UpdateRevocationStatus(userModel))
        {
            // do nothing...already updated
        }
        else if (WindowsPrivilegesLoader.UpdateRevocationStatus(userModel))
        {
            // do nothing...already updated
        }
        else if (PortalPrivilegesLoader.UpdateRevocationStatus(userModel))
        {
            // do nothing...already updated
        }
        else
        {
            // No loader handled the model's UserSource, so its state could not be refreshed.
            throw new ApplicationException("Unknown user source.  Unable to update revoked status.");
        }

        // Outside a web request HttpContext.Current is null, so the session is abandoned only when
        // a request exists; the model is updated either way.
        if ((userModel.IsRevoked() || !userModel.IsAuthorized()) && System.Web.HttpContext.Current != null)
        {
            System.Web.HttpContext.Current.Session.Abandon();
        }
    }
}
}
