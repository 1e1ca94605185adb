using System;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.Security.Model;
using Unique.Utilities;
using UserProfileDTO = Unique.DTO.Table.UserProfileAssoc.DTOBasic;
using UserProfileSchema = Unique.DTO.Table.UserProfileAssoc.SchemaDef;

namespace Unique.Framework.Security.Data
{
    /// <summary>
    /// Resolves the privileges of a client user from the profiles UserProfileAssoc gives it, in
    /// PrecedenceLevel order (the first is the primary profile). The user is limited to its
    /// profiles' sites only when its own Limit By Site flag is set. The beta features it has
    /// turned on (UserBetaFeature) come with them.
    /// </summary>
    public class LoadUserProfiles : Unique.Utilities.BaseClass.DisposableBase
    {
        private StandardLoadByRelatedGuid<UserProfileDTO> CmdLoadUserProfiles;
        private LoadSubscriberDirectProfile CmdLoadProfile;
        private StandardLoadByRelatedGuid<Unique.DTO.Table.UserBetaFeature.DTOBasic> CmdLoadBetaFeatures;

        public LoadUserProfiles()
        {
            CmdLoadUserProfiles = new StandardLoadByRelatedGuid<UserProfileDTO>();
            CmdLoadUserProfiles.SearchGuidFieldName = UserProfileSchema.FdUserGUID;
            CmdLoadProfile = new LoadSubscriberDirectProfile();
            CmdLoadBetaFeatures = new StandardLoadByRelatedGuid<Unique.DTO.Table.UserBetaFeature.DTOBasic>();
            CmdLoadBetaFeatures.SearchGuidFieldName = Unique.DTO.Table.UserBetaFeature.SchemaDef.FdUserGUID;
        }

        public void ResolvePrivileges(UserPrivileges userModel, bool limitBySite)
        {
            userModel.ProfileAssoc.Clear();
            userModel.OrgAssoc.Clear();
            userModel.Switches.Clear();
            userModel.WorkCenters.Clear();
            if (userModel.UserGUID == Guid.Empty)
                return;

            foreach (UserProfileDTO dtoAssoc in CmdLoadUserProfiles.LoadAll(userModel.UserGUID).OrderBy(a => a.PrecedenceLevel))
                CmdLoadProfile.AddProfile(userModel, dtoAssoc.ProfileGUID);

            if (!limitBySite)
            {
                foreach (ProfilePrivileges profile in userModel.ProfileAssoc)
                    profile.LimitBySite = false;
            }

            foreach (Unique.DTO.Table.UserBetaFeature.DTOBasic dtoFeature in CmdLoadBetaFeatures.LoadAll(userModel.UserGUID))
                userModel.BetaFeatures.EnableFeature(dtoFeature.FeatureName);
        }

        protected override void DoDispose()
        {
            ObjectHelper.DisposeExistingObject(this.CmdLoadUserProfiles);
            this.CmdLoadUserProfiles = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadProfile);
            this.CmdLoadProfile = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadBetaFeatures);
            this.CmdLoadBetaFeatures = null;
        }
    }
}
