/*
 * Grants a user the rights of profiles. AddProfile loads one enabled profile and adds it to the
 * user's ProfileAssoc. The action and menu rights and the sites go into that profile entry, while
 * the organizations, switches and work centers go into lists on the user that build up across
 * calls. ResolvePrivileges clears those lists and then adds the subscriber's one profile;
 * LoadUserProfiles calls AddProfile once for each of a client user's profiles. All seven commands
 * are created as fields and released in DoDispose.
 */
using System;
using System.Collections.Generic;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.Framework.Security.Data
{
    /// <summary>
    /// Resolves the privileges of a subscriber from the one profile its record names directly:
    /// the profile's action and menu rights, and its site and organization associations, which
    /// limit the subscriber to those sites and organizations. A missing or disabled profile grants
    /// nothing.
    /// </summary>
    public class LoadSubscriberDirectProfile : Unique.Utilities.BaseClass.DisposableBase
    {
        private StandardLoadSingle<Unique.DTO.Table.ProfileMain.DTOBasic> CmdLoadProfile = new StandardLoadSingle<Unique.DTO.Table.ProfileMain.DTOBasic>();
        private StandardLoadByRelatedGuid<Unique.DTO.Table.ProfileActionAssoc.DTOBasic> CmdLoadActions = NewRelatedLoad<Unique.DTO.Table.ProfileActionAssoc.DTOBasic>();
        private StandardLoadByRelatedGuid<Unique.DTO.Table.ProfileMenuAssoc.DTOBasic> CmdLoadMenus = NewRelatedLoad<Unique.DTO.Table.ProfileMenuAssoc.DTOBasic>();
        private StandardLoadByRelatedGuid<Unique.DTO.Table.ProfileSiteAssoc.DTOBasic> CmdLoadSites = NewRelatedLoad<Unique.DTO.Table.ProfileSiteAssoc.DTOBasic>();
        private StandardLoadByRelatedGuid<Unique.DTO.Table.ProfileOrgAssoc.DTOBasic> CmdLoadOrgs = NewRelatedLoad<Unique.DTO.Table.ProfileOrgAssoc.DTOBasic>();
        private StandardLoadByRelatedGuid<Unique.DTO.Table.ProfileSwitchAssoc.DTOBasic> CmdLoadSwitches = NewRelatedLoad<Unique.DTO.Table.ProfileSwitchAssoc.DTOBasic>();
        private StandardLoadByRelatedGuid<Unique.DTO.Table.ProfileWorkCenterAssoc.DTOBasic> CmdLoadWorkCenters = NewRelatedLoad<Unique.DTO.Table.ProfileWorkCenterAssoc.DTOBasic>();

        /// <summary>
        /// Every association table is searched by its ProfileGUID column.
        /// </summary>
        private static StandardLoadByRelatedGuid<T> NewRelatedLoad<T>() where T : Unique.CoreBase.DTO.IDTOBase, new()
        {
            StandardLoadByRelatedGuid<T> cmd = new StandardLoadByRelatedGuid<T>();
            cmd.SearchGuidFieldName = "ProfileGUID";
            return cmd;
        }

        public void ResolvePrivileges(UserPrivileges userModel, Unique.DTO.Table.SubscriberMain.DTOBasic dtoSubscriber)
        {
            // The admin flag is set before the profile check, so it applies even to a subscriber
            // with no profile.
            userModel.IsSystemAdministrator = dtoSubscriber.IsPortalAdministrator;
            // Results from an earlier resolve must not leak into this one, so the lists are
            // cleared first. A subscriber whose profile GUID is null or empty ends up with no
            // profiles.
            userModel.ProfileAssoc.Clear();
            userModel.OrgAssoc.Clear();
            userModel.Switches.Clear();
            userModel.WorkCenters.Clear();

            if (!dtoSubscriber.ProfileGUID.HasValue || dtoSubscriber.ProfileGUID.Value == Guid.Empty)
                return;

            this.AddProfile(userModel, dtoSubscriber.ProfileGUID.Value);
        }

        /// <summary>
        /// Adds one profile's rights and associations to the user; a missing or disabled profile
        /// adds nothing.
        /// </summary>
        public void AddProfile(UserPrivileges userModel, Guid profileGuid)
        {
            // A missing record comes back as null. A disabled profile is treated the same way, so
            // neither leaves any trace on the user.
            Unique.DTO.Table.ProfileMain.DTOBasic dtoProfile = this.CmdLoadProfile.TryLoadDataByGuid(profileGuid);
            if (dtoProfile == null || dtoProfile.Disabled)
                return;

            ProfilePrivileges profile = new ProfilePrivileges();
            profile.ProfileGUID = profileGuid;

            // The keys are assigned with the indexer, so when two rows share a key the later one
            // wins without an error.
            foreach (var dtoAction in this.CmdLoadActions.LoadAll(profileGuid))
                profile.ActionKeyList[dtoAction.ActionKey] = new ResourcePermission { Enabled = dtoAction.Enabled, Visible = dtoAction.Visible };

            foreach (var dtoMenu in this.CmdLoadMenus.LoadAll(profileGuid))
                profile.MenuKeyList[dtoMenu.MenuKey] = new ResourcePermission { Enabled = dtoMenu.Enabled, Visible = dtoMenu.Visible };

            foreach (var dtoSite in this.CmdLoadSites.LoadAll(profileGuid))
                profile.SiteAssoc.Add(dtoSite.SiteGUID);
            // A profile restricts the user to sites only when it names at least one site.
            profile.LimitBySite = profile.SiteAssoc.Count > 0;

            foreach (var dtoOrg in this.CmdLoadOrgs.LoadAll(profileGuid))
                userModel.OrgAssoc.Add(dtoOrg.OrganizationGUID);
            // This counts the user's organization list, which is shared across calls. Example: if
            // the first profile added two organizations, a second profile with none still gets
            // LimitByOrg true.
            profile.LimitByOrg = userModel.OrgAssoc.Count > 0;

            foreach (var dtoSwitch in this.CmdLoadSwitches.LoadAll(profileGuid))
                userModel.Switches.Add(dtoSwitch.SwitchGUID);

            // The work centers whose orders the user may work (the order screens' work flow).
            foreach (var dtoWorkCenter in this.CmdLoadWorkCenters.LoadAll(profileGuid))
                userModel.WorkCenters.Add(dtoWorkCenter.WorkCenterGUID);

            // The profile is added only after all of its lists are filled.
            userModel.ProfileAssoc.Add(profile);
        }

        /// <summary>
        /// Releases each command and clears its field. The loader cannot be used again after this.
        /// </summary>
        protected override void DoDispose()
        {
            ObjectHelper.DisposeExistingObject(this.CmdLoadProfile);
            this.CmdLoadProfile = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadActions);
            this.CmdLoadActions = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadMenus);
            this.CmdLoadMenus = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadWorkCenters);
            this.CmdLoadWorkCenters = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadSwitches);
            this.CmdLoadSwitches = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadSites);
            this.CmdLoadSites = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadOrgs);
            this.CmdLoadOrgs = null;
        }
    }
}
