using System;
using System.Collections.Generic;
using Unique.Framework.Security.Model;

namespace Unique.CAIRS.Common.CommonBase.Interfaces
{
    /// <summary>
    /// The signed-in user's rights and search limits as the client and the data layers read them
    /// (ApplicationData.Privileges). Unique.CAIRS.Common.Privileges implements it.
    /// </summary>
    public interface IPrivileges
    {
        UserPrivileges CoreUser { get; set; }
        Guid UserGUID { get; set; }
        bool IsSystemAdministrator { get; }
        bool HasWindowServiceAccount { get; }
        bool IsLimitedBySite { get; }
        Guid DefaultProfileGuid { get; }
        int GetUCEMinimumNotificationLevel();
        int UCENotificationLevel { get; }
        Guid? ResourceManagerGUID { get; set; }
        Guid? TCOGUID { get; set; }
        Guid? SupervisingManagerGUID { get; set; }
        string EmailAddress { get; set; }
        string UserName { get; set; }
        bool ActionEnabled(string actionKey);
        bool ActionVisible(string actionKey);
        bool ActionAllowed(string actionKey);
        bool MenuItemAvailable(string menuKey);
        bool MenuItemEnabled(string menuKey);
        bool MenuItemVisible(string menuKey);
        HashSet<Guid> WorkCenterGuids { get; }
        string FullName { get; set; }
        Guid OrganizationGUID { get; set; }
        bool? ForceLimitByOrganization { get; set; }
        bool LimitBillingDetailByOrganization { get; set; }
        bool IsLimitedByOrg { get; }
        bool? ForceLimitByAccount { get; set; }
        bool IsLimitedByAccount { get; }
        bool? ForceLimitByOwnership { get; set; }
        bool IsLimitedByOwnership { get; }
        Dictionary<Guid, Guid> SiteIDList { get; set; }
        Dictionary<Guid, Guid> OrgIDList { get; set; }
        Dictionary<Guid, Guid> AccountIDList { get; set; }
        bool IsSubscriber { get; set; }
        bool IsSubscriberPortalAdministrator { get; set; }
        bool UseClientCertificate { get; set; }
        bool ServerUseCertificate { get; }
        string OperatorNumber { get; set; }
        /// <summary>The first of the user's profiles that is in the list; Guid.Empty when none is.</summary>
        Guid GetMatchingProfileGuid(List<Guid> lstProfileGuid);
        /// <summary>Adds the user's site limit on fnSiteGUID to masterSearch when the user is limited by site.</summary>
        void AddLimitBySiteIfApplicable(Unique.Utilities.Search.Group masterSearch, string tableName, string fnSiteGUID);
        /// <summary>Adds the user's organization limit on fnOrgGUID to masterSearch when the user is limited by organization.</summary>
        void AddLimitByOrgIfApplicable(Unique.Utilities.Search.Group masterSearch, string tableName, string fnOrgGUID);
    }
}
