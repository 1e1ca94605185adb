/*
 * Decides whether two DTOBasic records hold the same values by checking their members one at a
 * time, from the record's GUID through PrimaryExtension, and stopping at the first difference. The
 * class holds no state, so the one static method can be called from anywhere without setup or call
 * order. First come five record-level members (GUID, SyncProjectGUID, ProcessingState,
 * RecordState, Status). After them, each value is checked next to its CAIRS-suffixed twin, and
 * both copies must agree for the records to match. A member of DTOBasic that is not named in the
 * chain has no effect on the result.
 */
using Unique;
using Unique.UtilityBase;

namespace Unique.DTO.Table.ConfiguredSetDataSync
{
    /// <summary>
    /// The class has no fields or instance members, so creating an instance gives nothing beyond
    /// what the static method already offers. Callers use Compare.IsMatch directly.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Returns true only when every listed member of first equals the same member of second.
        /// Any single difference makes it return false. Each test uses the != operator of that
        /// member's type, so the meaning of equality comes from the member types and not from this
        /// method. If either argument is a null reference, reading first.GUID or second.GUID throws
        /// before any result is produced. The method only reads the two records and never writes to
        /// them. A member added to DTOBasic is ignored until a matching pair of branches is added
        /// to the chain.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // The else-if chain stops at the first mismatch, and later members are never read.
            // Example: two records that agree everywhere except SetMisc3CAIRS pass every check
            // through SetMisc3, then return false at SetMisc3CAIRS, and SetMisc4 onward is never
            // read. GUID is checked first, so records with different identities exit after one
            // comparison. The members cast to int? are compared as nullable integers, so two nulls
            // count as equal and a null against a value counts as unequal. For example,
            // ButtonNumber null on both sides passes to the next check, while null against 4
            // returns false. A reordered chain still gives the same true or false result, because
            // a match needs every check to pass.
            if (first.GUID != second.GUID)
                return false;
            else if (first.SyncProjectGUID != second.SyncProjectGUID)
                return false;
            else if (first.ProcessingState != second.ProcessingState)
                return false;
            else if (first.RecordState != second.RecordState)
                return false;
            else if (first.Status != second.Status)
                return false;
            else if (first.SetMainGUID != second.SetMainGUID)
                return false;
            else if (first.SetMainGUIDCAIRS != second.SetMainGUIDCAIRS)
                return false;
            else if (first.SiteGUID != second.SiteGUID)
                return false;
            else if (first.SiteGUIDCAIRS != second.SiteGUIDCAIRS)
                return false;
            else if (first.SetDeviceIdentifier != second.SetDeviceIdentifier)
                return false;
            else if (first.SetDeviceIdentifierCAIRS != second.SetDeviceIdentifierCAIRS)
                return false;
            else if (first.SwitchGUID != second.SwitchGUID)
                return false;
            else if (first.SwitchGUIDCAIRS != second.SwitchGUIDCAIRS)
                return false;
            else if (first.OrganizationGUID != second.OrganizationGUID)
                return false;
            else if (first.OrganizationGUIDCAIRS != second.OrganizationGUIDCAIRS)
                return false;
            else if (first.SubscriberGUID != second.SubscriberGUID)
                return false;
            else if (first.SubscriberGUIDCAIRS != second.SubscriberGUIDCAIRS)
                return false;
            else if (first.TCOGuid != second.TCOGuid)
                return false;
            else if (first.TCOGuidCAIRS != second.TCOGuidCAIRS)
                return false;
            else if (first.SetTemplateGUID != second.SetTemplateGUID)
                return false;
            else if (first.SetTemplateGUIDCAIRS != second.SetTemplateGUIDCAIRS)
                return false;
            else if (first.SetTypeGUID != second.SetTypeGUID)
                return false;
            else if (first.SetTypeGUIDCAIRS != second.SetTypeGUIDCAIRS)
                return false;
            else if (first.PortGUID != second.PortGUID)
                return false;
            else if (first.PortGUIDCAIRS != second.PortGUIDCAIRS)
                return false;
            else if (first.PortDescription != second.PortDescription)
                return false;
            else if (first.PortDescriptionCAIRS != second.PortDescriptionCAIRS)
                return false;
            else if (first.FeatureKeyMapGUID != second.FeatureKeyMapGUID)
                return false;
            else if (first.FeatureKeyMapGUIDCAIRS != second.FeatureKeyMapGUIDCAIRS)
                return false;
            else if (first.TroubleRestorationPriority != second.TroubleRestorationPriority)
                return false;
            else if (first.TroubleRestorationPriorityCAIRS != second.TroubleRestorationPriorityCAIRS)
                return false;
            else if (first.IPAddress != second.IPAddress)
                return false;
            else if (first.IPAddressCAIRS != second.IPAddressCAIRS)
                return false;
            else if (first.MACAddress != second.MACAddress)
                return false;
            else if (first.MACAddressCAIRS != second.MACAddressCAIRS)
                return false;
            else if (first.SetMisc1 != second.SetMisc1)
                return false;
            else if (first.SetMisc1CAIRS != second.SetMisc1CAIRS)
                return false;
            else if (first.SetMisc2 != second.SetMisc2)
                return false;
            else if (first.SetMisc2CAIRS != second.SetMisc2CAIRS)
                return false;
            else if (first.SetMisc3 != second.SetMisc3)
                return false;
            else if (first.SetMisc3CAIRS != second.SetMisc3CAIRS)
                return false;
            else if (first.SetMisc4 != second.SetMisc4)
                return false;
            else if (first.SetMisc4CAIRS != second.SetMisc4CAIRS)
                return false;
            else if (first.SetMisc5 != second.SetMisc5)
                return false;
            else if (first.SetMisc5CAIRS != second.SetMisc5CAIRS)
                return false;
            else if (first.SetMisc6 != second.SetMisc6)
                return false;
            else if (first.SetMisc6CAIRS != second.SetMisc6CAIRS)
                return false;
            else if (first.SetMisc7 != second.SetMisc7)
                return false;
            else if (first.SetMisc7CAIRS != second.SetMisc7CAIRS)
                return false;
            else if (first.SetMisc8 != second.SetMisc8)
                return false;
            else if (first.SetMisc8CAIRS != second.SetMisc8CAIRS)
                return false;
            else if (first.SetMisc9 != second.SetMisc9)
                return false;
            else if (first.SetMisc9CAIRS != second.SetMisc9CAIRS)
                return false;
            else if (first.SetMisc10 != second.SetMisc10)
                return false;
            else if (first.SetMisc10CAIRS != second.SetMisc10CAIRS)
                return false;
            else if (first.SetMisc11 != second.SetMisc11)
                return false;
            else if (first.SetMisc11CAIRS != second.SetMisc11CAIRS)
                return false;
            else if (first.SetMisc12 != second.SetMisc12)
                return false;
            else if (first.SetMisc12CAIRS != second.SetMisc12CAIRS)
                return false;
            else if (first.SetMisc13 != second.SetMisc13)
                return false;
            else if (first.SetMisc13CAIRS != second.SetMisc13CAIRS)
                return false;
            else if (first.SetMisc14 != second.SetMisc14)
                return false;
            else if (first.SetMisc14CAIRS != second.SetMisc14CAIRS)
                return false;
            else if (first.SetMisc15 != second.SetMisc15)
                return false;
            else if (first.SetMisc15CAIRS != second.SetMisc15CAIRS)
                return false;
            else if (first.SetMisc16 != second.SetMisc16)
                return false;
            else if (first.SetMisc16CAIRS != second.SetMisc16CAIRS)
                return false;
            else if (first.SetMisc17 != second.SetMisc17)
                return false;
            else if (first.SetMisc17CAIRS != second.SetMisc17CAIRS)
                return false;
            else if (first.SetMisc18 != second.SetMisc18)
                return false;
            else if (first.SetMisc18CAIRS != second.SetMisc18CAIRS)
                return false;
            else if (first.SetMisc19 != second.SetMisc19)
                return false;
            else if (first.SetMisc19CAIRS != second.SetMisc19CAIRS)
                return false;
            else if (first.SetMisc20 != second.SetMisc20)
                return false;
            else if (first.SetMisc20CAIRS != second.SetMisc20CAIRS)
                return false;
            else if (first.SetNameInSwitch != second.SetNameInSwitch)
                return false;
            else if (first.SetNameInSwitchCAIRS != second.SetNameInSwitchCAIRS)
                return false;
            else if (first.HybridDigital != second.HybridDigital)
                return false;
            else if (first.HybridDigitalCAIRS != second.HybridDigitalCAIRS)
                return false;
            else if (first.PrimaryNumberButton != second.PrimaryNumberButton)
                return false;
            else if (first.PrimaryNumberButtonCAIRS != second.PrimaryNumberButtonCAIRS)
                return false;
            else if (first.CoveragePath1 != second.CoveragePath1)
                return false;
            else if (first.CoveragePath1CAIRS != second.CoveragePath1CAIRS)
                return false;
            else if (first.CoveragePath2 != second.CoveragePath2)
                return false;
            else if (first.CoveragePath2CAIRS != second.CoveragePath2CAIRS)
                return false;
            else if (first.EmergencyResponseLocationGUID != second.EmergencyResponseLocationGUID)
                return false;
            else if (first.EmergencyResponseLocationGUIDCAIRS != second.EmergencyResponseLocationGUIDCAIRS)
                return false;
            else if (first.SetButtonGUID != second.SetButtonGUID)
                return false;
            else if (first.SetButtonGUIDCAIRS != second.SetButtonGUIDCAIRS)
                return false;
            else if (first.SetGUID != second.SetGUID)
                return false;
            else if (first.SetGUIDCAIRS != second.SetGUIDCAIRS)
                return false;
            else if ((int?) first.ButtonNumber != (int?) second.ButtonNumber)
                return false;
            else if ((int?) first.ButtonNumberCAIRS != (int?) second.ButtonNumberCAIRS)
                return false;
            else if ((int?) first.ButtonType != (int?) second.ButtonType)
                return false;
            else if ((int?) first.ButtonTypeCAIRS != (int?) second.ButtonTypeCAIRS)
                return false;
            else if ((int?) first.ButtonChannel != (int?) second.ButtonChannel)
                return false;
            else if ((int?) first.ButtonChannelCAIRS != (int?) second.ButtonChannelCAIRS)
                return false;
            else if (first.DirectoryLineGUID != second.DirectoryLineGUID)
                return false;
            else if (first.DirectoryLineGUIDCAIRS != second.DirectoryLineGUIDCAIRS)
                return false;
            else if (first.NumberPlanListingGUID != second.NumberPlanListingGUID)
                return false;
            else if (first.NumberPlanListingGUIDCAIRS != second.NumberPlanListingGUIDCAIRS)
                return false;
            else if (first.PrimaryDirectoryLineListingGUID != second.PrimaryDirectoryLineListingGUID)
                return false;
            else if (first.PrimaryDirectoryLineListingGUIDCAIRS != second.PrimaryDirectoryLineListingGUIDCAIRS)
                return false;
            else if (first.DirLinePropsGUID != second.DirLinePropsGUID)
                return false;
            else if (first.DirLinePropsGUIDCAIRS != second.DirLinePropsGUIDCAIRS)
                return false;
            else if (first.TroublePriority != second.TroublePriority)
                return false;
            else if (first.TroublePriorityCAIRS != second.TroublePriorityCAIRS)
                return false;
            else if (first.YearlyAuditDate != second.YearlyAuditDate)
                return false;
            else if (first.YearlyAuditDateCAIRS != second.YearlyAuditDateCAIRS)
                return false;
            else if (first.InstallDate != second.InstallDate)
                return false;
            else if (first.InstallDateCAIRS != second.InstallDateCAIRS)
                return false;
            else if (first.Personnel != second.Personnel)
                return false;
            else if (first.PersonnelCAIRS != second.PersonnelCAIRS)
                return false;
            else if (first.JobDescription != second.JobDescription)
                return false;
            else if (first.JobDescriptionCAIRS != second.JobDescriptionCAIRS)
                return false;
            else if (first.OfficeSymbol != second.OfficeSymbol)
                return false;
            else if (first.OfficeSymbolCAIRS != second.OfficeSymbolCAIRS)
                return false;
            else if (first.ContactPhoneNumber != second.ContactPhoneNumber)
                return false;
            else if (first.ContactPhoneNumberCAIRS != second.ContactPhoneNumberCAIRS)
                return false;
            else if (first.KeyWord != second.KeyWord)
                return false;
            else if (first.KeyWordCAIRS != second.KeyWordCAIRS)
                return false;
            else if (first.PublicDisplayName != second.PublicDisplayName)
                return false;
            else if (first.PublicDisplayNameCAIRS != second.PublicDisplayNameCAIRS)
                return false;
            else if (first.PrivateDisplayName != second.PrivateDisplayName)
                return false;
            else if (first.PrivateDisplayNameCAIRS != second.PrivateDisplayNameCAIRS)
                return false;
            else if (first.LongDisplayName != second.LongDisplayName)
                return false;
            else if (first.LongDisplayNameCAIRS != second.LongDisplayNameCAIRS)
                return false;
            else if ((int?) first.Publishing != (int?) second.Publishing)
                return false;
            else if ((int?) first.PublishingCAIRS != (int?) second.PublishingCAIRS)
                return false;
            else if (first.AltNumber != second.AltNumber)
                return false;
            else if (first.AltNumberCAIRS != second.AltNumberCAIRS)
                return false;
            else if (first.DirectoryMisc1 != second.DirectoryMisc1)
                return false;
            else if (first.DirectoryMisc1CAIRS != second.DirectoryMisc1CAIRS)
                return false;
            else if (first.DirectoryMisc2 != second.DirectoryMisc2)
                return false;
            else if (first.DirectoryMisc2CAIRS != second.DirectoryMisc2CAIRS)
                return false;
            else if (first.DirectoryMisc3 != second.DirectoryMisc3)
                return false;
            else if (first.DirectoryMisc3CAIRS != second.DirectoryMisc3CAIRS)
                return false;
            else if (first.DirectoryMisc4 != second.DirectoryMisc4)
                return false;
            else if (first.DirectoryMisc4CAIRS != second.DirectoryMisc4CAIRS)
                return false;
            else if (first.DirectoryMisc5 != second.DirectoryMisc5)
                return false;
            else if (first.DirectoryMisc5CAIRS != second.DirectoryMisc5CAIRS)
                return false;
            else if (first.DirectoryMisc6 != second.DirectoryMisc6)
                return false;
            else if (first.DirectoryMisc6CAIRS != second.DirectoryMisc6CAIRS)
                return false;
            else if (first.DirectoryMisc7 != second.DirectoryMisc7)
                return false;
            else if (first.DirectoryMisc7CAIRS != second.DirectoryMisc7CAIRS)
                return false;
            else if (first.DirectoryMisc8 != second.DirectoryMisc8)
                return false;
            else if (first.DirectoryMisc8CAIRS != second.DirectoryMisc8CAIRS)
                return false;
            else if (first.DirectoryMisc9 != second.DirectoryMisc9)
                return false;
            else if (first.DirectoryMisc9CAIRS != second.DirectoryMisc9CAIRS)
                return false;
            else if (first.DirectoryMisc10 != second.DirectoryMisc10)
                return false;
            else if (first.DirectoryMisc10CAIRS != second.DirectoryMisc10CAIRS)
                return false;
            else if ((int?) first.CallAppearanceNumber != (int?) second.CallAppearanceNumber)
                return false;
            else if ((int?) first.CallAppearanceNumberCAIRS != (int?) second.CallAppearanceNumberCAIRS)
                return false;
            else if ((int?) first.ActiveOrSuspended != (int?) second.ActiveOrSuspended)
                return false;
            else if ((int?) first.ActiveOrSuspendedCAIRS != (int?) second.ActiveOrSuspendedCAIRS)
                return false;
            else if (first.DirectoryLinePropertiesGUID != second.DirectoryLinePropertiesGUID)
                return false;
            else if (first.DirectoryLinePropertiesGUIDCAIRS != second.DirectoryLinePropertiesGUIDCAIRS)
                return false;
            else if (first.ClassOfServiceGUID != second.ClassOfServiceGUID)
                return false;
            else if (first.ClassOfServiceGUIDCAIRS != second.ClassOfServiceGUIDCAIRS)
                return false;
            else if (first.ClassOfServiceDataGUID != second.ClassOfServiceDataGUID)
                return false;
            else if (first.ClassOfServiceDataGUIDCAIRS != second.ClassOfServiceDataGUIDCAIRS)
                return false;
            else if (first.ClassOfServiceVoiceGUID != second.ClassOfServiceVoiceGUID)
                return false;
            else if (first.ClassOfServiceVoiceGUIDCAIRS != second.ClassOfServiceVoiceGUIDCAIRS)
                return false;
            else if (first.ClassOfRestrictionGUID != second.ClassOfRestrictionGUID)
                return false;
            else if (first.ClassOfRestrictionGUIDCAIRS != second.ClassOfRestrictionGUIDCAIRS)
                return false;
            else if (first.ClassOfRestrictionDataGUID != second.ClassOfRestrictionDataGUID)
                return false;
            else if (first.ClassOfRestrictionDataGUIDCAIRS != second.ClassOfRestrictionDataGUIDCAIRS)
                return false;
            else if (first.ClassOfRestrictionVoiceGUID != second.ClassOfRestrictionVoiceGUID)
                return false;
            else if (first.ClassOfRestrictionVoiceGUIDCAIRS != second.ClassOfRestrictionVoiceGUIDCAIRS)
                return false;
            else if (first.SwitchSpeedDialGroup1GUID != second.SwitchSpeedDialGroup1GUID)
                return false;
            else if (first.SwitchSpeedDialGroup1GUIDCAIRS != second.SwitchSpeedDialGroup1GUIDCAIRS)
                return false;
            else if (first.SwitchSpeedDialGroup2GUID != second.SwitchSpeedDialGroup2GUID)
                return false;
            else if (first.SwitchSpeedDialGroup2GUIDCAIRS != second.SwitchSpeedDialGroup2GUIDCAIRS)
                return false;
            else if (first.CustomerGroup != second.CustomerGroup)
                return false;
            else if (first.CustomerGroupCAIRS != second.CustomerGroupCAIRS)
                return false;
            else if (first.CustomerSubGroup != second.CustomerSubGroup)
                return false;
            else if (first.CustomerSubGroupCAIRS != second.CustomerSubGroupCAIRS)
                return false;
            else if (first.CXGRP != second.CXGRP)
                return false;
            else if (first.CXGRPCAIRS != second.CXGRPCAIRS)
                return false;
            else if (first.RAX != second.RAX)
                return false;
            else if (first.RAXCAIRS != second.RAXCAIRS)
                return false;
            else if (first.RingType != second.RingType)
                return false;
            else if (first.RingTypeCAIRS != second.RingTypeCAIRS)
                return false;
            else if (first.Password != second.Password)
                return false;
            else if (first.PasswordCAIRS != second.PasswordCAIRS)
                return false;
            else if (first.Profile != second.Profile)
                return false;
            else if (first.ProfileCAIRS != second.ProfileCAIRS)
                return false;
            else if (first.FeaturePackageGUID != second.FeaturePackageGUID)
                return false;
            else if (first.FeaturePackageGUIDCAIRS != second.FeaturePackageGUIDCAIRS)
                return false;
            else if (first.ILNATT != second.ILNATT)
                return false;
            else if (first.ILNATTCAIRS != second.ILNATTCAIRS)
                return false;
            else if (first.Zone != second.Zone)
                return false;
            else if (first.ZoneCAIRS != second.ZoneCAIRS)
                return false;
            else if (first.KeyDialToneFeature != second.KeyDialToneFeature)
                return false;
            else if (first.KeyDialToneFeatureCAIRS != second.KeyDialToneFeatureCAIRS)
                return false;
            else if (first.COSNameGUID != second.COSNameGUID)
                return false;
            else if (first.COSNameGUIDCAIRS != second.COSNameGUIDCAIRS)
                return false;
            else if (first.CORNameGUID != second.CORNameGUID)
                return false;
            else if (first.CORNameGUIDCAIRS != second.CORNameGUIDCAIRS)
                return false;
            else if (first.Hunt != second.Hunt)
                return false;
            else if (first.HuntCAIRS != second.HuntCAIRS)
                return false;
            else if (first.SIPClientType != second.SIPClientType)
                return false;
            else if (first.SIPClientTypeCAIRS != second.SIPClientTypeCAIRS)
                return false;
            else if (first.SIPEPName != second.SIPEPName)
                return false;
            else if (first.SIPEPNameCAIRS != second.SIPEPNameCAIRS)
                return false;
            else if (first.SIPVMGName != second.SIPVMGName)
                return false;
            else if (first.SIPVMGNameCAIRS != second.SIPVMGNameCAIRS)
                return false;
            else if (first.SIPDN != second.SIPDN)
                return false;
            else if (first.SIPDNCAIRS != second.SIPDNCAIRS)
                return false;
            else if (first.SIPTimeZone != second.SIPTimeZone)
                return false;
            else if (first.SIPTimeZoneCAIRS != second.SIPTimeZoneCAIRS)
                return false;
            else if (first.SIPLocation != second.SIPLocation)
                return false;
            else if (first.SIPLocationCAIRS != second.SIPLocationCAIRS)
                return false;
            else if (first.SIPPackage != second.SIPPackage)
                return false;
            else if (first.SIPPackageCAIRS != second.SIPPackageCAIRS)
                return false;
            else if (first.SIPURI != second.SIPURI)
                return false;
            else if (first.SIPURICAIRS != second.SIPURICAIRS)
                return false;
            else if (first.SIPSubDomain != second.SIPSubDomain)
                return false;
            else if (first.SIPSubDomainCAIRS != second.SIPSubDomainCAIRS)
                return false;
            else if (first.SIPGroupDN != second.SIPGroupDN)
                return false;
            else if (first.SIPGroupDNCAIRS != second.SIPGroupDNCAIRS)
                return false;
            else if (first.SIPGroupType != second.SIPGroupType)
                return false;
            else if (first.SIPGroupTypeCAIRS != second.SIPGroupTypeCAIRS)
                return false;
            else if (first.CICMUser != second.CICMUser)
                return false;
            else if (first.CICMUserCAIRS != second.CICMUserCAIRS)
                return false;
            else if (first.Enterprise != second.Enterprise)
                return false;
            else if (first.EnterpriseCAIRS != second.EnterpriseCAIRS)
                return false;
            else if (first.LineClassCodeGUID != second.LineClassCodeGUID)
                return false;
            else if (first.LineClassCodeGUIDCAIRS != second.LineClassCodeGUIDCAIRS)
                return false;
            else if (first.DataLineClassCodeGUID != second.DataLineClassCodeGUID)
                return false;
            else if (first.DataLineClassCodeGUIDCAIRS != second.DataLineClassCodeGUIDCAIRS)
                return false;
            else if (first.SwitchHuntGroup != second.SwitchHuntGroup)
                return false;
            else if (first.SwitchHuntGroupCAIRS != second.SwitchHuntGroupCAIRS)
                return false;
            else if (first.LHK != second.LHK)
                return false;
            else if (first.LHKCAIRS != second.LHKCAIRS)
                return false;
            else if (first.FDN != second.FDN)
                return false;
            else if (first.FDNCAIRS != second.FDNCAIRS)
                return false;
            else if (first.DES != second.DES)
                return false;
            else if (first.DESCAIRS != second.DESCAIRS)
                return false;
            else if (first.LNRS != second.LNRS)
                return false;
            else if (first.LNRSCAIRS != second.LNRSCAIRS)
                return false;
            else if (first.LPK != second.LPK)
                return false;
            else if (first.LPKCAIRS != second.LPKCAIRS)
                return false;
            else if ((int?) first.RCO != (int?) second.RCO)
                return false;
            else if ((int?) first.RCOCAIRS != (int?) second.RCOCAIRS)
                return false;
            else if (first.AST != second.AST)
                return false;
            else if (first.ASTCAIRS != second.ASTCAIRS)
                return false;
            else if ((int?) first.IAPG != (int?) second.IAPG)
                return false;
            else if ((int?) first.IAPGCAIRS != (int?) second.IAPGCAIRS)
                return false;
            else if (first.VoiceMail != second.VoiceMail)
                return false;
            else if (first.VoiceMailCAIRS != second.VoiceMailCAIRS)
                return false;
            else if (first.CallPickUpGroupMemberGUID != second.CallPickUpGroupMemberGUID)
                return false;
            else if (first.CallPickUpGroupMemberGUIDCAIRS != second.CallPickUpGroupMemberGUIDCAIRS)
                return false;
            else if (first.CallPickUpGroupGUID != second.CallPickUpGroupGUID)
                return false;
            else if (first.CallPickUpGroupGUIDCAIRS != second.CallPickUpGroupGUIDCAIRS)
                return false;
            else if (first.CPUOptions != second.CPUOptions)
                return false;
            else if (first.CPUOptionsCAIRS != second.CPUOptionsCAIRS)
                return false;
            else if (first.IntercomGroupMemberGUID != second.IntercomGroupMemberGUID)
                return false;
            else if (first.IntercomGroupMemberGUIDCAIRS != second.IntercomGroupMemberGUIDCAIRS)
                return false;
            else if (first.IntercomGroupGUID != second.IntercomGroupGUID)
                return false;
            else if (first.IntercomGroupGUIDCAIRS != second.IntercomGroupGUIDCAIRS)
                return false;
            else if (first.IntercomAddress != second.IntercomAddress)
                return false;
            else if (first.IntercomAddressCAIRS != second.IntercomAddressCAIRS)
                return false;
            else if (first.AcdGroupGUID != second.AcdGroupGUID)
                return false;
            else if (first.AcdGroupGUIDCAIRS != second.AcdGroupGUIDCAIRS)
                return false;
            else if (first.Options != second.Options)
                return false;
            else if (first.OptionsCAIRS != second.OptionsCAIRS)
                return false;
            else if (first.LCC != second.LCC)
                return false;
            else if (first.LCCCAIRS != second.LCCCAIRS)
                return false;
            else if (first.ExpansionModule != second.ExpansionModule)
                return false;
            else if (first.ExpansionModuleCAIRS != second.ExpansionModuleCAIRS)
                return false;
            else if (first.ExpansionModuleCount != second.ExpansionModuleCount)
                return false;
            else if (first.ExpansionModuleCountCAIRS != second.ExpansionModuleCountCAIRS)
                return false;
            else if (first.BuildingGUID != second.BuildingGUID)
                return false;
            else if (first.BuildingGUIDCAIRS != second.BuildingGUIDCAIRS)
                return false;
            else if (first.Floor != second.Floor)
                return false;
            else if (first.FloorCAIRS != second.FloorCAIRS)
                return false;
            else if (first.Room != second.Room)
                return false;
            else if (first.RoomCAIRS != second.RoomCAIRS)
                return false;
            else if (first.Jack != second.Jack)
                return false;
            else if (first.JackCAIRS != second.JackCAIRS)
                return false;
            else if (first.ConnectivityMisc1 != second.ConnectivityMisc1)
                return false;
            else if (first.ConnectivityMisc1CAIRS != second.ConnectivityMisc1CAIRS)
                return false;
            else if (first.ConnectivityMisc2 != second.ConnectivityMisc2)
                return false;
            else if (first.ConnectivityMisc2CAIRS != second.ConnectivityMisc2CAIRS)
                return false;
            else if (first.ConnectivityMisc3 != second.ConnectivityMisc3)
                return false;
            else if (first.ConnectivityMisc3CAIRS != second.ConnectivityMisc3CAIRS)
                return false;
            else if (first.BFTN != second.BFTN)
                return false;
            else if (first.BFTNCAIRS != second.BFTNCAIRS)
                return false;
            else if (first.Channel != second.Channel)
                return false;
            else if (first.ChannelCAIRS != second.ChannelCAIRS)
                return false;
            else if (first.PrimaryExtension != second.PrimaryExtension)
                return false;
            else if (first.PrimaryExtensionCAIRS != second.PrimaryExtensionCAIRS)
                return false;
            // The method reaches this line only if none of the checks above found a difference, so
            // it returns true only when every listed member, including each CAIRS twin, compared
            // equal. When the same instance is passed as both arguments, every member is read from
            // the same object, so the method returns true as long as each member's != operator
            // reports a value equal to itself.
            return true;
        }
    }
}
