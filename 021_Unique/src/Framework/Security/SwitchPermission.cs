using System;
using System.Linq;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;

namespace Unique.Framework.Security
{
    /// <summary>Raised when a user limited by site asks for a switch none of whose sites is theirs.</summary>
    public class SwitchPermissionException : ApplicationException
    {
        public SwitchPermissionException(Guid switchGuid, string userName)
            : base("The user " + userName + " does not have permission to work with the switch " + switchGuid + ".")
        {
            SwitchGUID = switchGuid;
        }

        public Guid SwitchGUID { get; }
    }

    /// <summary>
    /// Switch access follows site access: a user whose profiles limit them by site may work with
    /// a switch only when the switch is associated (SwitchSiteAssoc) with one of their sites.
    /// System administrators and users not limited by site may work with every switch.
    /// </summary>
    public static class SwitchPermission
    {
        public static bool HasPermission(Guid switchGuid, UserPrivileges user)
        {
            if (user == null) return false;
            if (user.IsSystemAdministrator || !user.IsLimitBySite) return true;

            var userSites = user.SiteAssoc;
            using (var db = new CairsSqlServerDB())
            {
                var switchSites = db.Fetch<Unique.DTO.Table.SwitchSiteAssoc.DTOBasic>(
                    "WHERE " + Unique.DTO.Table.SwitchSiteAssoc.SchemaDef.FdSwitchGUID + " = @0", switchGuid);
                return switchSites.Any(s => userSites.Contains(s.SiteGUID));
            }
        }

        /// <summary>Throws SwitchPermissionException when the user may not work with the switch.</summary>
        public static void Verify(Guid switchGuid, UserPrivileges user)
        {
            if (!HasPermission(switchGuid, user))
                throw new SwitchPermissionException(switchGuid, user == null ? string.Empty : user.UserName);
        }
    }
}
