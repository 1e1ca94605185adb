/*
 * Gives the column names of the ConfSetSyncOtherLines view as strings, one method per column, plus
 * one method that returns the view name itself. Each column method holds its column name as a
 * literal. When its includeTableName argument is true, it puts "ConfSetSyncOtherLines." in front
 * to give the dotted, view-qualified form. The class has no fields, so every instance returns the
 * same strings and calls can come in any order. The first five columns stand alone; from
 * SetMainGUID on, each column is followed by a twin whose name adds "_CAIRS", and each method is
 * named "Fn" plus its column name with the underscores dropped.
 */
using System;

namespace Unique.DTO.View.ConfSetSyncOtherLines
{
    ///<summary>
    ///Data Transfer Object for view <c>ConfSetSyncOtherLines</c>.
    ///</summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare view name, with no prefix or trailing dot. The column methods below do
        /// not call this method; each one repeats the same text in its own prefix literal. A rename
        /// therefore has to change this literal and every "ConfSetSyncOtherLines." prefix together,
        /// or the qualified names will no longer match the view name reported here.
        /// </summary>
        public string TableOrViewName()
        {
            return "ConfSetSyncOtherLines";
        }

        /// <summary>
        /// All column methods follow this pattern: start from the bare column name, and only when
        /// includeTableName is true replace it with the view name, a dot and the bare name.
        /// FnGUID() returns "GUID"; FnGUID(true) returns "ConfSetSyncOtherLines.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // The local starts as the bare name, which is the whole result when no qualification
            // is asked for.
            string f = "GUID";
            // includeTableName defaults to false, so a call with no argument always returns the
            // unqualified name.
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            // With false, the literal itself is returned; with true, each call builds a new string
            // by concatenation.
            return f;
        }

        /// <summary>
        /// FnSyncProjectGUID() returns "SyncProjectGUID"; FnSyncProjectGUID(true) returns
        /// "ConfSetSyncOtherLines.SyncProjectGUID". Like GUID, this column has no "_CAIRS" twin.
        /// </summary>
        public string FnSyncProjectGUID(bool includeTableName = false)
        {
            string f = "SyncProjectGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// The method name drops the underscore, but the returned text keeps it:
        /// "Processing_State", or "ConfSetSyncOtherLines.Processing_State" when qualified.
        /// </summary>
        public string FnProcessingState(bool includeTableName = false)
        {
            string f = "Processing_State";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Record_State", or "ConfSetSyncOtherLines.Record_State" when includeTableName is
        /// true; no "_CAIRS" variant follows it.
        /// </summary>
        public string FnRecordState(bool includeTableName = false)
        {
            string f = "Record_State";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Status" or "ConfSetSyncOtherLines.Status". This is the last of the five
        /// unpaired columns; the methods after it come in base and "_CAIRS" pairs.
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            string f = "Status";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SetMainGUID", or "ConfSetSyncOtherLines.SetMainGUID" when qualified. It opens
        /// the paired section: the next method returns the same name with "_CAIRS" appended.
        /// </summary>
        public string FnSetMainGUID(bool includeTableName = false)
        {
            string f = "SetMainGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// The suffix sits after the full base name, giving "SetMainGUID_CAIRS", or
        /// "ConfSetSyncOtherLines.SetMainGUID_CAIRS" when qualified; the method name drops that
        /// underscore too.
        /// </summary>
        public string FnSetMainGUIDCAIRS(bool includeTableName = false)
        {
            string f = "SetMainGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SiteGUID", or "ConfSetSyncOtherLines.SiteGUID" with includeTableName set.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string f = "SiteGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SiteGUID_CAIRS", or "ConfSetSyncOtherLines.SiteGUID_CAIRS" when qualified.
        /// </summary>
        public string FnSiteGUIDCAIRS(bool includeTableName = false)
        {
            string f = "SiteGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Several underscores survive in the text: "Set_Device_Identifier", or
        /// "ConfSetSyncOtherLines.Set_Device_Identifier" when qualified.
        /// </summary>
        public string FnSetDeviceIdentifier(bool includeTableName = false)
        {
            string f = "Set_Device_Identifier";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Device_Identifier_CAIRS"; qualified, it becomes
        /// "ConfSetSyncOtherLines.Set_Device_Identifier_CAIRS".
        /// </summary>
        public string FnSetDeviceIdentifierCAIRS(bool includeTableName = false)
        {
            string f = "Set_Device_Identifier_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SwitchGUID", or "ConfSetSyncOtherLines.SwitchGUID" when the view prefix is
        /// requested.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string f = "SwitchGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SwitchGUID_CAIRS", or "ConfSetSyncOtherLines.SwitchGUID_CAIRS" when qualified.
        /// </summary>
        public string FnSwitchGUIDCAIRS(bool includeTableName = false)
        {
            string f = "SwitchGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "OrganizationGUID", or "ConfSetSyncOtherLines.OrganizationGUID" when
        /// includeTableName is true.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string f = "OrganizationGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "OrganizationGUID_CAIRS", or the same text after "ConfSetSyncOtherLines." when
        /// qualified.
        /// </summary>
        public string FnOrganizationGUIDCAIRS(bool includeTableName = false)
        {
            string f = "OrganizationGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SubscriberGUID", or "ConfSetSyncOtherLines.SubscriberGUID" when qualified.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string f = "SubscriberGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SubscriberGUID_CAIRS", or "ConfSetSyncOtherLines.SubscriberGUID_CAIRS" with the
        /// prefix.
        /// </summary>
        public string FnSubscriberGUIDCAIRS(bool includeTableName = false)
        {
            string f = "SubscriberGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// The casing is kept exactly as written: "TCOGuid" ends in lower-case "uid", unlike the
        /// "GUID" columns around it. Qualified, it is "ConfSetSyncOtherLines.TCOGuid".
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            string f = "TCOGuid";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "TCOGuid_CAIRS", with the same mixed casing, or
        /// "ConfSetSyncOtherLines.TCOGuid_CAIRS" when qualified.
        /// </summary>
        public string FnTCOGuidCAIRS(bool includeTableName = false)
        {
            string f = "TCOGuid_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SetTemplateGUID", or "ConfSetSyncOtherLines.SetTemplateGUID" when
        /// includeTableName is true.
        /// </summary>
        public string FnSetTemplateGUID(bool includeTableName = false)
        {
            string f = "SetTemplateGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SetTemplateGUID_CAIRS", or that name after the view prefix.
        /// </summary>
        public string FnSetTemplateGUIDCAIRS(bool includeTableName = false)
        {
            string f = "SetTemplateGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SetTypeGUID", or "ConfSetSyncOtherLines.SetTypeGUID" when qualified.
        /// </summary>
        public string FnSetTypeGUID(bool includeTableName = false)
        {
            string f = "SetTypeGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SetTypeGUID_CAIRS", or "ConfSetSyncOtherLines.SetTypeGUID_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSetTypeGUIDCAIRS(bool includeTableName = false)
        {
            string f = "SetTypeGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "PortGUID", or "ConfSetSyncOtherLines.PortGUID" with includeTableName set.
        /// </summary>
        public string FnPortGUID(bool includeTableName = false)
        {
            string f = "PortGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "PortGUID_CAIRS", or "ConfSetSyncOtherLines.PortGUID_CAIRS" when qualified.
        /// </summary>
        public string FnPortGUIDCAIRS(bool includeTableName = false)
        {
            string f = "PortGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "PortDescription", which has no underscore, or
        /// "ConfSetSyncOtherLines.PortDescription" when qualified.
        /// </summary>
        public string FnPortDescription(bool includeTableName = false)
        {
            string f = "PortDescription";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "PortDescription_CAIRS", or the prefixed form
        /// "ConfSetSyncOtherLines.PortDescription_CAIRS".
        /// </summary>
        public string FnPortDescriptionCAIRS(bool includeTableName = false)
        {
            string f = "PortDescription_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "FeatureKeyMapGUID", or "ConfSetSyncOtherLines.FeatureKeyMapGUID" when
        /// qualified.
        /// </summary>
        public string FnFeatureKeyMapGUID(bool includeTableName = false)
        {
            string f = "FeatureKeyMapGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "FeatureKeyMapGUID_CAIRS", or the same after "ConfSetSyncOtherLines.".
        /// </summary>
        public string FnFeatureKeyMapGUIDCAIRS(bool includeTableName = false)
        {
            string f = "FeatureKeyMapGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Trouble_Restoration_Priority", or the qualified form. It is a different column
        /// from "Trouble_Priority", which FnTroublePriority returns further down.
        /// </summary>
        public string FnTroubleRestorationPriority(bool includeTableName = false)
        {
            string f = "Trouble_Restoration_Priority";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Trouble_Restoration_Priority_CAIRS", or
        /// "ConfSetSyncOtherLines.Trouble_Restoration_Priority_CAIRS" when includeTableName is
        /// true.
        /// </summary>
        public string FnTroubleRestorationPriorityCAIRS(bool includeTableName = false)
        {
            string f = "Trouble_Restoration_Priority_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "IP_Address", or "ConfSetSyncOtherLines.IP_Address" when qualified. This is only
        /// the column name, not an address value.
        /// </summary>
        public string FnIPAddress(bool includeTableName = false)
        {
            string f = "IP_Address";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "IP_Address_CAIRS", or "ConfSetSyncOtherLines.IP_Address_CAIRS" when qualified.
        /// </summary>
        public string FnIPAddressCAIRS(bool includeTableName = false)
        {
            string f = "IP_Address_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "MAC_Address", or "ConfSetSyncOtherLines.MAC_Address" when the prefix is
        /// requested.
        /// </summary>
        public string FnMACAddress(bool includeTableName = false)
        {
            string f = "MAC_Address";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "MAC_Address_CAIRS", or "ConfSetSyncOtherLines.MAC_Address_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnMACAddressCAIRS(bool includeTableName = false)
        {
            string f = "MAC_Address_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// First of twenty numbered Set_Misc columns. It returns "Set_Misc_1", or
        /// "ConfSetSyncOtherLines.Set_Misc_1" when qualified. The method name drops the
        /// underscores, so the number follows directly, as in FnSetMisc1.
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false)
        {
            string f = "Set_Misc_1";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_1_CAIRS"; the suffix follows the number, not the word "Misc".
        /// </summary>
        public string FnSetMisc1CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_1_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_2", or "ConfSetSyncOtherLines.Set_Misc_2" when qualified.
        /// </summary>
        public string FnSetMisc2(bool includeTableName = false)
        {
            string f = "Set_Misc_2";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_2_CAIRS", or its prefixed form.
        /// </summary>
        public string FnSetMisc2CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_2_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_3", or "ConfSetSyncOtherLines.Set_Misc_3" when includeTableName is
        /// true.
        /// </summary>
        public string FnSetMisc3(bool includeTableName = false)
        {
            string f = "Set_Misc_3";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_3_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_3_CAIRS" when qualified.
        /// </summary>
        public string FnSetMisc3CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_3_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_4", or its qualified form.
        /// </summary>
        public string FnSetMisc4(bool includeTableName = false)
        {
            string f = "Set_Misc_4";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_4_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_4_CAIRS" when qualified.
        /// </summary>
        public string FnSetMisc4CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_4_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_5", or "ConfSetSyncOtherLines.Set_Misc_5" when qualified.
        /// </summary>
        public string FnSetMisc5(bool includeTableName = false)
        {
            string f = "Set_Misc_5";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_5_CAIRS", or the same after the view prefix.
        /// </summary>
        public string FnSetMisc5CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_5_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_6", or "ConfSetSyncOtherLines.Set_Misc_6" with includeTableName set.
        /// </summary>
        public string FnSetMisc6(bool includeTableName = false)
        {
            string f = "Set_Misc_6";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_6_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_6_CAIRS" when qualified.
        /// </summary>
        public string FnSetMisc6CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_6_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_7", or its prefixed form.
        /// </summary>
        public string FnSetMisc7(bool includeTableName = false)
        {
            string f = "Set_Misc_7";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_7_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_7_CAIRS" when qualified.
        /// </summary>
        public string FnSetMisc7CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_7_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_8", or "ConfSetSyncOtherLines.Set_Misc_8" when qualified.
        /// </summary>
        public string FnSetMisc8(bool includeTableName = false)
        {
            string f = "Set_Misc_8";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_8_CAIRS", or the prefixed form.
        /// </summary>
        public string FnSetMisc8CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_8_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_9", or "ConfSetSyncOtherLines.Set_Misc_9" when includeTableName is
        /// true.
        /// </summary>
        public string FnSetMisc9(bool includeTableName = false)
        {
            string f = "Set_Misc_9";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_9_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_9_CAIRS" when qualified.
        /// </summary>
        public string FnSetMisc9CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_9_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_10". The number has no zero padding, so it is "10" rather than "010",
        /// and FnSetMisc1 and FnSetMisc10 differ only by the trailing zero.
        /// </summary>
        public string FnSetMisc10(bool includeTableName = false)
        {
            string f = "Set_Misc_10";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_10_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_10_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSetMisc10CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_10_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_11", or its qualified form.
        /// </summary>
        public string FnSetMisc11(bool includeTableName = false)
        {
            string f = "Set_Misc_11";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_11_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_11_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSetMisc11CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_11_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_12", or "ConfSetSyncOtherLines.Set_Misc_12" when qualified.
        /// </summary>
        public string FnSetMisc12(bool includeTableName = false)
        {
            string f = "Set_Misc_12";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_12_CAIRS", or the prefixed form.
        /// </summary>
        public string FnSetMisc12CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_12_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_13", or "ConfSetSyncOtherLines.Set_Misc_13" with includeTableName set.
        /// </summary>
        public string FnSetMisc13(bool includeTableName = false)
        {
            string f = "Set_Misc_13";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_13_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_13_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSetMisc13CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_13_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_14", or its qualified form.
        /// </summary>
        public string FnSetMisc14(bool includeTableName = false)
        {
            string f = "Set_Misc_14";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_14_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_14_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSetMisc14CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_14_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_15", or "ConfSetSyncOtherLines.Set_Misc_15" when qualified.
        /// </summary>
        public string FnSetMisc15(bool includeTableName = false)
        {
            string f = "Set_Misc_15";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_15_CAIRS", or the prefixed form.
        /// </summary>
        public string FnSetMisc15CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_15_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_16", or "ConfSetSyncOtherLines.Set_Misc_16" when includeTableName is
        /// true.
        /// </summary>
        public string FnSetMisc16(bool includeTableName = false)
        {
            string f = "Set_Misc_16";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_16_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_16_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSetMisc16CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_16_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_17", or its qualified form.
        /// </summary>
        public string FnSetMisc17(bool includeTableName = false)
        {
            string f = "Set_Misc_17";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_17_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_17_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSetMisc17CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_17_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_18", or "ConfSetSyncOtherLines.Set_Misc_18" when qualified.
        /// </summary>
        public string FnSetMisc18(bool includeTableName = false)
        {
            string f = "Set_Misc_18";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_18_CAIRS", or the prefixed form.
        /// </summary>
        public string FnSetMisc18CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_18_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_19", or "ConfSetSyncOtherLines.Set_Misc_19" with includeTableName set.
        /// </summary>
        public string FnSetMisc19(bool includeTableName = false)
        {
            string f = "Set_Misc_19";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_19_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_19_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSetMisc19CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_19_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Last of the numbered Set_Misc columns: it returns "Set_Misc_20", or
        /// "ConfSetSyncOtherLines.Set_Misc_20". No method here returns a Set_Misc number above 20.
        /// </summary>
        public string FnSetMisc20(bool includeTableName = false)
        {
            string f = "Set_Misc_20";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Misc_20_CAIRS", or "ConfSetSyncOtherLines.Set_Misc_20_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSetMisc20CAIRS(bool includeTableName = false)
        {
            string f = "Set_Misc_20_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Name_In_Switch", or "ConfSetSyncOtherLines.Set_Name_In_Switch" when
        /// qualified.
        /// </summary>
        public string FnSetNameInSwitch(bool includeTableName = false)
        {
            string f = "Set_Name_In_Switch";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Set_Name_In_Switch_CAIRS", or the same after the view prefix.
        /// </summary>
        public string FnSetNameInSwitchCAIRS(bool includeTableName = false)
        {
            string f = "Set_Name_In_Switch_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Hybrid_Digital", or "ConfSetSyncOtherLines.Hybrid_Digital" when
        /// includeTableName is true.
        /// </summary>
        public string FnHybridDigital(bool includeTableName = false)
        {
            string f = "Hybrid_Digital";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Hybrid_Digital_CAIRS", or "ConfSetSyncOtherLines.Hybrid_Digital_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnHybridDigitalCAIRS(bool includeTableName = false)
        {
            string f = "Hybrid_Digital_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Primary_Number_Button", or its qualified form.
        /// </summary>
        public string FnPrimaryNumberButton(bool includeTableName = false)
        {
            string f = "Primary_Number_Button";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Primary_Number_Button_CAIRS", or
        /// "ConfSetSyncOtherLines.Primary_Number_Button_CAIRS" when qualified.
        /// </summary>
        public string FnPrimaryNumberButtonCAIRS(bool includeTableName = false)
        {
            string f = "Primary_Number_Button_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Coverage_Path_1", or "ConfSetSyncOtherLines.Coverage_Path_1". Only paths 1 and
        /// 2 have methods here.
        /// </summary>
        public string FnCoveragePath1(bool includeTableName = false)
        {
            string f = "Coverage_Path_1";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Coverage_Path_1_CAIRS", or "ConfSetSyncOtherLines.Coverage_Path_1_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnCoveragePath1CAIRS(bool includeTableName = false)
        {
            string f = "Coverage_Path_1_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Coverage_Path_2", or "ConfSetSyncOtherLines.Coverage_Path_2" when qualified.
        /// </summary>
        public string FnCoveragePath2(bool includeTableName = false)
        {
            string f = "Coverage_Path_2";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Coverage_Path_2_CAIRS", or its prefixed form.
        /// </summary>
        public string FnCoveragePath2CAIRS(bool includeTableName = false)
        {
            string f = "Coverage_Path_2_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "EmergencyResponseLocationGUID", or
        /// "ConfSetSyncOtherLines.EmergencyResponseLocationGUID" when qualified.
        /// </summary>
        public string FnEmergencyResponseLocationGUID(bool includeTableName = false)
        {
            string f = "EmergencyResponseLocationGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "EmergencyResponseLocationGUID_CAIRS", or the same after the view prefix.
        /// </summary>
        public string FnEmergencyResponseLocationGUIDCAIRS(bool includeTableName = false)
        {
            string f = "EmergencyResponseLocationGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SetButtonGUID", or "ConfSetSyncOtherLines.SetButtonGUID" with includeTableName
        /// set.
        /// </summary>
        public string FnSetButtonGUID(bool includeTableName = false)
        {
            string f = "SetButtonGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SetButtonGUID_CAIRS", or "ConfSetSyncOtherLines.SetButtonGUID_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSetButtonGUIDCAIRS(bool includeTableName = false)
        {
            string f = "SetButtonGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SetGUID", or "ConfSetSyncOtherLines.SetGUID". It is a different column from
        /// "SetMainGUID", "SetButtonGUID" and the bare "GUID".
        /// </summary>
        public string FnSetGUID(bool includeTableName = false)
        {
            string f = "SetGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SetGUID_CAIRS", or "ConfSetSyncOtherLines.SetGUID_CAIRS" when qualified.
        /// </summary>
        public string FnSetGUIDCAIRS(bool includeTableName = false)
        {
            string f = "SetGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Button_Number", or "ConfSetSyncOtherLines.Button_Number" when qualified.
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false)
        {
            string f = "Button_Number";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Button_Number_CAIRS", or its prefixed form.
        /// </summary>
        public string FnButtonNumberCAIRS(bool includeTableName = false)
        {
            string f = "Button_Number_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Button_Type", or "ConfSetSyncOtherLines.Button_Type" when includeTableName is
        /// true.
        /// </summary>
        public string FnButtonType(bool includeTableName = false)
        {
            string f = "Button_Type";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Button_Type_CAIRS", or "ConfSetSyncOtherLines.Button_Type_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnButtonTypeCAIRS(bool includeTableName = false)
        {
            string f = "Button_Type_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Button_Channel", or its qualified form. The plain "Channel" column near the end
        /// of the class is a separate name.
        /// </summary>
        public string FnButtonChannel(bool includeTableName = false)
        {
            string f = "Button_Channel";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Button_Channel_CAIRS", or "ConfSetSyncOtherLines.Button_Channel_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnButtonChannelCAIRS(bool includeTableName = false)
        {
            string f = "Button_Channel_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "DirectoryLineGUID", or "ConfSetSyncOtherLines.DirectoryLineGUID" when
        /// qualified.
        /// </summary>
        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            string f = "DirectoryLineGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "DirectoryLineGUID_CAIRS", or the same after the view prefix.
        /// </summary>
        public string FnDirectoryLineGUIDCAIRS(bool includeTableName = false)
        {
            string f = "DirectoryLineGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "NumberPlanListingGUID", or "ConfSetSyncOtherLines.NumberPlanListingGUID" with
        /// includeTableName set.
        /// </summary>
        public string FnNumberPlanListingGUID(bool includeTableName = false)
        {
            string f = "NumberPlanListingGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "NumberPlanListingGUID_CAIRS", or
        /// "ConfSetSyncOtherLines.NumberPlanListingGUID_CAIRS" when qualified.
        /// </summary>
        public string FnNumberPlanListingGUIDCAIRS(bool includeTableName = false)
        {
            string f = "NumberPlanListingGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "PrimaryDirectoryLineListingGUID", or its qualified form.
        /// </summary>
        public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false)
        {
            string f = "PrimaryDirectoryLineListingGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "PrimaryDirectoryLineListingGUID_CAIRS", or
        /// "ConfSetSyncOtherLines.PrimaryDirectoryLineListingGUID_CAIRS" when qualified.
        /// </summary>
        public string FnPrimaryDirectoryLineListingGUIDCAIRS(bool includeTableName = false)
        {
            string f = "PrimaryDirectoryLineListingGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns the abbreviated "DirLinePropsGUID", or "ConfSetSyncOtherLines.DirLinePropsGUID".
        /// The spelled-out "DirectoryLinePropertiesGUID" from FnDirectoryLinePropertiesGUID is a
        /// separate column, so the two methods cannot be swapped.
        /// </summary>
        public string FnDirLinePropsGUID(bool includeTableName = false)
        {
            string f = "DirLinePropsGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "DirLinePropsGUID_CAIRS", or "ConfSetSyncOtherLines.DirLinePropsGUID_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnDirLinePropsGUIDCAIRS(bool includeTableName = false)
        {
            string f = "DirLinePropsGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Trouble_Priority", or "ConfSetSyncOtherLines.Trouble_Priority". It is distinct
        /// from "Trouble_Restoration_Priority" earlier in the class.
        /// </summary>
        public string FnTroublePriority(bool includeTableName = false)
        {
            string f = "Trouble_Priority";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Trouble_Priority_CAIRS", or its prefixed form.
        /// </summary>
        public string FnTroublePriorityCAIRS(bool includeTableName = false)
        {
            string f = "Trouble_Priority_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns only the column name "Yearly_Audit_Date", or
        /// "ConfSetSyncOtherLines.Yearly_Audit_Date"; nothing here reads or formats a date.
        /// </summary>
        public string FnYearlyAuditDate(bool includeTableName = false)
        {
            string f = "Yearly_Audit_Date";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Yearly_Audit_Date_CAIRS", or "ConfSetSyncOtherLines.Yearly_Audit_Date_CAIRS"
        /// when qualified.
        /// </summary>
        public string FnYearlyAuditDateCAIRS(bool includeTableName = false)
        {
            string f = "Yearly_Audit_Date_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Install_Date", or "ConfSetSyncOtherLines.Install_Date" when includeTableName is
        /// true.
        /// </summary>
        public string FnInstallDate(bool includeTableName = false)
        {
            string f = "Install_Date";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Install_Date_CAIRS", or the same after the view prefix.
        /// </summary>
        public string FnInstallDateCAIRS(bool includeTableName = false)
        {
            string f = "Install_Date_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Personnel", a name with no underscore, or "ConfSetSyncOtherLines.Personnel"
        /// when qualified.
        /// </summary>
        public string FnPersonnel(bool includeTableName = false)
        {
            string f = "Personnel";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Personnel_CAIRS", or "ConfSetSyncOtherLines.Personnel_CAIRS" when qualified.
        /// </summary>
        public string FnPersonnelCAIRS(bool includeTableName = false)
        {
            string f = "Personnel_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Job_Description", or "ConfSetSyncOtherLines.Job_Description" when qualified.
        /// </summary>
        public string FnJobDescription(bool includeTableName = false)
        {
            string f = "Job_Description";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Job_Description_CAIRS", or its prefixed form.
        /// </summary>
        public string FnJobDescriptionCAIRS(bool includeTableName = false)
        {
            string f = "Job_Description_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Office_Symbol", or "ConfSetSyncOtherLines.Office_Symbol" with includeTableName
        /// set.
        /// </summary>
        public string FnOfficeSymbol(bool includeTableName = false)
        {
            string f = "Office_Symbol";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Office_Symbol_CAIRS", or "ConfSetSyncOtherLines.Office_Symbol_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnOfficeSymbolCAIRS(bool includeTableName = false)
        {
            string f = "Office_Symbol_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns the column name "Contact_Phone_Number", or its qualified form; no number value
        /// is involved.
        /// </summary>
        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            string f = "Contact_Phone_Number";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Contact_Phone_Number_CAIRS", or
        /// "ConfSetSyncOtherLines.Contact_Phone_Number_CAIRS" when qualified.
        /// </summary>
        public string FnContactPhoneNumberCAIRS(bool includeTableName = false)
        {
            string f = "Contact_Phone_Number_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Key_Word", with the underscore between the two words, or
        /// "ConfSetSyncOtherLines.Key_Word" when qualified.
        /// </summary>
        public string FnKeyWord(bool includeTableName = false)
        {
            string f = "Key_Word";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Key_Word_CAIRS", or the same after the view prefix.
        /// </summary>
        public string FnKeyWordCAIRS(bool includeTableName = false)
        {
            string f = "Key_Word_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Public_Display_Name", or "ConfSetSyncOtherLines.Public_Display_Name" when
        /// includeTableName is true.
        /// </summary>
        public string FnPublicDisplayName(bool includeTableName = false)
        {
            string f = "Public_Display_Name";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Public_Display_Name_CAIRS", or
        /// "ConfSetSyncOtherLines.Public_Display_Name_CAIRS" when qualified.
        /// </summary>
        public string FnPublicDisplayNameCAIRS(bool includeTableName = false)
        {
            string f = "Public_Display_Name_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Private_Display_Name", or its qualified form.
        /// </summary>
        public string FnPrivateDisplayName(bool includeTableName = false)
        {
            string f = "Private_Display_Name";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Private_Display_Name_CAIRS", or
        /// "ConfSetSyncOtherLines.Private_Display_Name_CAIRS" when qualified.
        /// </summary>
        public string FnPrivateDisplayNameCAIRS(bool includeTableName = false)
        {
            string f = "Private_Display_Name_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Long_Display_Name", or "ConfSetSyncOtherLines.Long_Display_Name" when
        /// qualified.
        /// </summary>
        public string FnLongDisplayName(bool includeTableName = false)
        {
            string f = "Long_Display_Name";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Long_Display_Name_CAIRS", or the prefixed form.
        /// </summary>
        public string FnLongDisplayNameCAIRS(bool includeTableName = false)
        {
            string f = "Long_Display_Name_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Publishing", or "ConfSetSyncOtherLines.Publishing" with includeTableName set.
        /// </summary>
        public string FnPublishing(bool includeTableName = false)
        {
            string f = "Publishing";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Publishing_CAIRS", or "ConfSetSyncOtherLines.Publishing_CAIRS" when qualified.
        /// </summary>
        public string FnPublishingCAIRS(bool includeTableName = false)
        {
            string f = "Publishing_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Alt_Number", or its qualified form.
        /// </summary>
        public string FnAltNumber(bool includeTableName = false)
        {
            string f = "Alt_Number";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Alt_Number_CAIRS", or "ConfSetSyncOtherLines.Alt_Number_CAIRS" when qualified.
        /// </summary>
        public string FnAltNumberCAIRS(bool includeTableName = false)
        {
            string f = "Alt_Number_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// First of ten Directory_Misc columns, separate from the twenty Set_Misc ones. It returns
        /// "Directory_Misc_1", or "ConfSetSyncOtherLines.Directory_Misc_1" when qualified.
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false)
        {
            string f = "Directory_Misc_1";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_1_CAIRS", or its prefixed form.
        /// </summary>
        public string FnDirectoryMisc1CAIRS(bool includeTableName = false)
        {
            string f = "Directory_Misc_1_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_2", or "ConfSetSyncOtherLines.Directory_Misc_2" when
        /// includeTableName is true.
        /// </summary>
        public string FnDirectoryMisc2(bool includeTableName = false)
        {
            string f = "Directory_Misc_2";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_2_CAIRS", or "ConfSetSyncOtherLines.Directory_Misc_2_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnDirectoryMisc2CAIRS(bool includeTableName = false)
        {
            string f = "Directory_Misc_2_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_3", or its qualified form.
        /// </summary>
        public string FnDirectoryMisc3(bool includeTableName = false)
        {
            string f = "Directory_Misc_3";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_3_CAIRS", or "ConfSetSyncOtherLines.Directory_Misc_3_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnDirectoryMisc3CAIRS(bool includeTableName = false)
        {
            string f = "Directory_Misc_3_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_4", or "ConfSetSyncOtherLines.Directory_Misc_4" when qualified.
        /// </summary>
        public string FnDirectoryMisc4(bool includeTableName = false)
        {
            string f = "Directory_Misc_4";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_4_CAIRS", or the prefixed form.
        /// </summary>
        public string FnDirectoryMisc4CAIRS(bool includeTableName = false)
        {
            string f = "Directory_Misc_4_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_5", or "ConfSetSyncOtherLines.Directory_Misc_5" with
        /// includeTableName set.
        /// </summary>
        public string FnDirectoryMisc5(bool includeTableName = false)
        {
            string f = "Directory_Misc_5";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_5_CAIRS", or "ConfSetSyncOtherLines.Directory_Misc_5_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnDirectoryMisc5CAIRS(bool includeTableName = false)
        {
            string f = "Directory_Misc_5_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_6", or its qualified form.
        /// </summary>
        public string FnDirectoryMisc6(bool includeTableName = false)
        {
            string f = "Directory_Misc_6";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_6_CAIRS", or "ConfSetSyncOtherLines.Directory_Misc_6_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnDirectoryMisc6CAIRS(bool includeTableName = false)
        {
            string f = "Directory_Misc_6_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_7", or "ConfSetSyncOtherLines.Directory_Misc_7" when qualified.
        /// </summary>
        public string FnDirectoryMisc7(bool includeTableName = false)
        {
            string f = "Directory_Misc_7";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_7_CAIRS", or the prefixed form.
        /// </summary>
        public string FnDirectoryMisc7CAIRS(bool includeTableName = false)
        {
            string f = "Directory_Misc_7_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_8", or "ConfSetSyncOtherLines.Directory_Misc_8" when
        /// includeTableName is true.
        /// </summary>
        public string FnDirectoryMisc8(bool includeTableName = false)
        {
            string f = "Directory_Misc_8";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_8_CAIRS", or "ConfSetSyncOtherLines.Directory_Misc_8_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnDirectoryMisc8CAIRS(bool includeTableName = false)
        {
            string f = "Directory_Misc_8_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_9", or its qualified form.
        /// </summary>
        public string FnDirectoryMisc9(bool includeTableName = false)
        {
            string f = "Directory_Misc_9";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_9_CAIRS", or "ConfSetSyncOtherLines.Directory_Misc_9_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnDirectoryMisc9CAIRS(bool includeTableName = false)
        {
            string f = "Directory_Misc_9_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Last Directory_Misc column: it returns "Directory_Misc_10", or
        /// "ConfSetSyncOtherLines.Directory_Misc_10", with no zero padding on the number.
        /// </summary>
        public string FnDirectoryMisc10(bool includeTableName = false)
        {
            string f = "Directory_Misc_10";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Directory_Misc_10_CAIRS", or the prefixed form.
        /// </summary>
        public string FnDirectoryMisc10CAIRS(bool includeTableName = false)
        {
            string f = "Directory_Misc_10_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Call_Appearance_Number", or "ConfSetSyncOtherLines.Call_Appearance_Number" when
        /// qualified.
        /// </summary>
        public string FnCallAppearanceNumber(bool includeTableName = false)
        {
            string f = "Call_Appearance_Number";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Call_Appearance_Number_CAIRS", or
        /// "ConfSetSyncOtherLines.Call_Appearance_Number_CAIRS" when qualified.
        /// </summary>
        public string FnCallAppearanceNumberCAIRS(bool includeTableName = false)
        {
            string f = "Call_Appearance_Number_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Active_Or_Suspended", or its qualified form. The method only names the column
        /// and does not test any state.
        /// </summary>
        public string FnActiveOrSuspended(bool includeTableName = false)
        {
            string f = "Active_Or_Suspended";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Active_Or_Suspended_CAIRS", or
        /// "ConfSetSyncOtherLines.Active_Or_Suspended_CAIRS" when qualified.
        /// </summary>
        public string FnActiveOrSuspendedCAIRS(bool includeTableName = false)
        {
            string f = "Active_Or_Suspended_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns the spelled-out "DirectoryLinePropertiesGUID", or its qualified form. Keep it
        /// apart from the shorter "DirLinePropsGUID" column returned by FnDirLinePropsGUID.
        /// </summary>
        public string FnDirectoryLinePropertiesGUID(bool includeTableName = false)
        {
            string f = "DirectoryLinePropertiesGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "DirectoryLinePropertiesGUID_CAIRS", or
        /// "ConfSetSyncOtherLines.DirectoryLinePropertiesGUID_CAIRS" when qualified.
        /// </summary>
        public string FnDirectoryLinePropertiesGUIDCAIRS(bool includeTableName = false)
        {
            string f = "DirectoryLinePropertiesGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ClassOfServiceGUID", or "ConfSetSyncOtherLines.ClassOfServiceGUID". Its Data
        /// and Voice variants that follow are separate columns.
        /// </summary>
        public string FnClassOfServiceGUID(bool includeTableName = false)
        {
            string f = "ClassOfServiceGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ClassOfServiceGUID_CAIRS", or the prefixed form.
        /// </summary>
        public string FnClassOfServiceGUIDCAIRS(bool includeTableName = false)
        {
            string f = "ClassOfServiceGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ClassOfServiceDataGUID", or "ConfSetSyncOtherLines.ClassOfServiceDataGUID" with
        /// includeTableName set.
        /// </summary>
        public string FnClassOfServiceDataGUID(bool includeTableName = false)
        {
            string f = "ClassOfServiceDataGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ClassOfServiceDataGUID_CAIRS", or
        /// "ConfSetSyncOtherLines.ClassOfServiceDataGUID_CAIRS" when qualified.
        /// </summary>
        public string FnClassOfServiceDataGUIDCAIRS(bool includeTableName = false)
        {
            string f = "ClassOfServiceDataGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ClassOfServiceVoiceGUID", or its qualified form.
        /// </summary>
        public string FnClassOfServiceVoiceGUID(bool includeTableName = false)
        {
            string f = "ClassOfServiceVoiceGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ClassOfServiceVoiceGUID_CAIRS", or
        /// "ConfSetSyncOtherLines.ClassOfServiceVoiceGUID_CAIRS" when qualified.
        /// </summary>
        public string FnClassOfServiceVoiceGUIDCAIRS(bool includeTableName = false)
        {
            string f = "ClassOfServiceVoiceGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ClassOfRestrictionGUID", or "ConfSetSyncOtherLines.ClassOfRestrictionGUID".
        /// Like the ClassOfService group, it has Data and Voice variants next.
        /// </summary>
        public string FnClassOfRestrictionGUID(bool includeTableName = false)
        {
            string f = "ClassOfRestrictionGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ClassOfRestrictionGUID_CAIRS", or the prefixed form.
        /// </summary>
        public string FnClassOfRestrictionGUIDCAIRS(bool includeTableName = false)
        {
            string f = "ClassOfRestrictionGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ClassOfRestrictionDataGUID", or
        /// "ConfSetSyncOtherLines.ClassOfRestrictionDataGUID" when includeTableName is true.
        /// </summary>
        public string FnClassOfRestrictionDataGUID(bool includeTableName = false)
        {
            string f = "ClassOfRestrictionDataGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ClassOfRestrictionDataGUID_CAIRS", or
        /// "ConfSetSyncOtherLines.ClassOfRestrictionDataGUID_CAIRS" when qualified.
        /// </summary>
        public string FnClassOfRestrictionDataGUIDCAIRS(bool includeTableName = false)
        {
            string f = "ClassOfRestrictionDataGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ClassOfRestrictionVoiceGUID", or its qualified form.
        /// </summary>
        public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false)
        {
            string f = "ClassOfRestrictionVoiceGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ClassOfRestrictionVoiceGUID_CAIRS", or
        /// "ConfSetSyncOtherLines.ClassOfRestrictionVoiceGUID_CAIRS" when qualified.
        /// </summary>
        public string FnClassOfRestrictionVoiceGUIDCAIRS(bool includeTableName = false)
        {
            string f = "ClassOfRestrictionVoiceGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// The group number sits inside the name with no underscore: "SwitchSpeedDialGroup1GUID",
        /// or "ConfSetSyncOtherLines.SwitchSpeedDialGroup1GUID" when qualified.
        /// </summary>
        public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false)
        {
            string f = "SwitchSpeedDialGroup1GUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SwitchSpeedDialGroup1GUID_CAIRS", or the prefixed form.
        /// </summary>
        public string FnSwitchSpeedDialGroup1GUIDCAIRS(bool includeTableName = false)
        {
            string f = "SwitchSpeedDialGroup1GUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SwitchSpeedDialGroup2GUID", or
        /// "ConfSetSyncOtherLines.SwitchSpeedDialGroup2GUID" with includeTableName set; only groups
        /// 1 and 2 have methods here.
        /// </summary>
        public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false)
        {
            string f = "SwitchSpeedDialGroup2GUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SwitchSpeedDialGroup2GUID_CAIRS", or
        /// "ConfSetSyncOtherLines.SwitchSpeedDialGroup2GUID_CAIRS" when qualified.
        /// </summary>
        public string FnSwitchSpeedDialGroup2GUIDCAIRS(bool includeTableName = false)
        {
            string f = "SwitchSpeedDialGroup2GUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Customer_Group", or its qualified form.
        /// </summary>
        public string FnCustomerGroup(bool includeTableName = false)
        {
            string f = "Customer_Group";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Customer_Group_CAIRS", or "ConfSetSyncOtherLines.Customer_Group_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnCustomerGroupCAIRS(bool includeTableName = false)
        {
            string f = "Customer_Group_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Note the casing: "Customer_SubGroup" has a capital G and no underscore inside
        /// "SubGroup". Qualified, it is "ConfSetSyncOtherLines.Customer_SubGroup".
        /// </summary>
        public string FnCustomerSubGroup(bool includeTableName = false)
        {
            string f = "Customer_SubGroup";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Customer_SubGroup_CAIRS", or the prefixed form.
        /// </summary>
        public string FnCustomerSubGroupCAIRS(bool includeTableName = false)
        {
            string f = "Customer_SubGroup_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "CXGRP", or "ConfSetSyncOtherLines.CXGRP" when includeTableName is true.
        /// </summary>
        public string FnCXGRP(bool includeTableName = false)
        {
            string f = "CXGRP";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "CXGRP_CAIRS", or "ConfSetSyncOtherLines.CXGRP_CAIRS" when qualified.
        /// </summary>
        public string FnCXGRPCAIRS(bool includeTableName = false)
        {
            string f = "CXGRP_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "RAX", or its qualified form "ConfSetSyncOtherLines.RAX".
        /// </summary>
        public string FnRAX(bool includeTableName = false)
        {
            string f = "RAX";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "RAX_CAIRS", or "ConfSetSyncOtherLines.RAX_CAIRS" when qualified.
        /// </summary>
        public string FnRAXCAIRS(bool includeTableName = false)
        {
            string f = "RAX_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Ring_Type", or "ConfSetSyncOtherLines.Ring_Type" when qualified.
        /// </summary>
        public string FnRingType(bool includeTableName = false)
        {
            string f = "Ring_Type";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Ring_Type_CAIRS", or the prefixed form.
        /// </summary>
        public string FnRingTypeCAIRS(bool includeTableName = false)
        {
            string f = "Ring_Type_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns only the column name "Password", or "ConfSetSyncOtherLines.Password"; no stored
        /// value passes through this class.
        /// </summary>
        public string FnPassword(bool includeTableName = false)
        {
            string f = "Password";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Password_CAIRS", or "ConfSetSyncOtherLines.Password_CAIRS" when qualified.
        /// </summary>
        public string FnPasswordCAIRS(bool includeTableName = false)
        {
            string f = "Password_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Profile", or its qualified form.
        /// </summary>
        public string FnProfile(bool includeTableName = false)
        {
            string f = "Profile";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Profile_CAIRS", or "ConfSetSyncOtherLines.Profile_CAIRS" when qualified.
        /// </summary>
        public string FnProfileCAIRS(bool includeTableName = false)
        {
            string f = "Profile_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "FeaturePackageGUID", or "ConfSetSyncOtherLines.FeaturePackageGUID" when
        /// qualified.
        /// </summary>
        public string FnFeaturePackageGUID(bool includeTableName = false)
        {
            string f = "FeaturePackageGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "FeaturePackageGUID_CAIRS", or the prefixed form.
        /// </summary>
        public string FnFeaturePackageGUIDCAIRS(bool includeTableName = false)
        {
            string f = "FeaturePackageGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ILNATT", or "ConfSetSyncOtherLines.ILNATT" with includeTableName set.
        /// </summary>
        public string FnILNATT(bool includeTableName = false)
        {
            string f = "ILNATT";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "ILNATT_CAIRS", or "ConfSetSyncOtherLines.ILNATT_CAIRS" when qualified.
        /// </summary>
        public string FnILNATTCAIRS(bool includeTableName = false)
        {
            string f = "ILNATT_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Zone", or its qualified form. It is distinct from "SIP_Time_Zone" further down.
        /// </summary>
        public string FnZone(bool includeTableName = false)
        {
            string f = "Zone";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Zone_CAIRS", or "ConfSetSyncOtherLines.Zone_CAIRS" when qualified.
        /// </summary>
        public string FnZoneCAIRS(bool includeTableName = false)
        {
            string f = "Zone_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Key_Dial_Tone_Feature", or "ConfSetSyncOtherLines.Key_Dial_Tone_Feature" when
        /// qualified.
        /// </summary>
        public string FnKeyDialToneFeature(bool includeTableName = false)
        {
            string f = "Key_Dial_Tone_Feature";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Key_Dial_Tone_Feature_CAIRS", or the prefixed form.
        /// </summary>
        public string FnKeyDialToneFeatureCAIRS(bool includeTableName = false)
        {
            string f = "Key_Dial_Tone_Feature_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "COSNameGUID", or "ConfSetSyncOtherLines.COSNameGUID" when includeTableName is
        /// true. Its spelling differs from the ClassOfService columns, so do not treat them as one
        /// name.
        /// </summary>
        public string FnCOSNameGUID(bool includeTableName = false)
        {
            string f = "COSNameGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "COSNameGUID_CAIRS", or "ConfSetSyncOtherLines.COSNameGUID_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnCOSNameGUIDCAIRS(bool includeTableName = false)
        {
            string f = "COSNameGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "CORNameGUID", or its qualified form. It differs from "COSNameGUID" above by a
        /// single letter.
        /// </summary>
        public string FnCORNameGUID(bool includeTableName = false)
        {
            string f = "CORNameGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "CORNameGUID_CAIRS", or "ConfSetSyncOtherLines.CORNameGUID_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnCORNameGUIDCAIRS(bool includeTableName = false)
        {
            string f = "CORNameGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Hunt", or "ConfSetSyncOtherLines.Hunt". It is separate from
        /// "Switch_Hunt_Group", which comes later.
        /// </summary>
        public string FnHunt(bool includeTableName = false)
        {
            string f = "Hunt";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Hunt_CAIRS", or the prefixed form.
        /// </summary>
        public string FnHuntCAIRS(bool includeTableName = false)
        {
            string f = "Hunt_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// First of the SIP-prefixed columns: it returns "SIP_Client_Type", or
        /// "ConfSetSyncOtherLines.SIP_Client_Type" with includeTableName set.
        /// </summary>
        public string FnSIPClientType(bool includeTableName = false)
        {
            string f = "SIP_Client_Type";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_Client_Type_CAIRS", or "ConfSetSyncOtherLines.SIP_Client_Type_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSIPClientTypeCAIRS(bool includeTableName = false)
        {
            string f = "SIP_Client_Type_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_EP_Name", or its qualified form; the method name keeps the same capitals
        /// without underscores, giving FnSIPEPName.
        /// </summary>
        public string FnSIPEPName(bool includeTableName = false)
        {
            string f = "SIP_EP_Name";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_EP_Name_CAIRS", or "ConfSetSyncOtherLines.SIP_EP_Name_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSIPEPNameCAIRS(bool includeTableName = false)
        {
            string f = "SIP_EP_Name_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_VMG_Name", or "ConfSetSyncOtherLines.SIP_VMG_Name" when qualified.
        /// </summary>
        public string FnSIPVMGName(bool includeTableName = false)
        {
            string f = "SIP_VMG_Name";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_VMG_Name_CAIRS", or the prefixed form.
        /// </summary>
        public string FnSIPVMGNameCAIRS(bool includeTableName = false)
        {
            string f = "SIP_VMG_Name_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_DN", or "ConfSetSyncOtherLines.SIP_DN" when includeTableName is true. It is
        /// distinct from "SIP_Group_DN" below.
        /// </summary>
        public string FnSIPDN(bool includeTableName = false)
        {
            string f = "SIP_DN";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_DN_CAIRS", or "ConfSetSyncOtherLines.SIP_DN_CAIRS" when qualified.
        /// </summary>
        public string FnSIPDNCAIRS(bool includeTableName = false)
        {
            string f = "SIP_DN_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_Time_Zone", or its qualified form.
        /// </summary>
        public string FnSIPTimeZone(bool includeTableName = false)
        {
            string f = "SIP_Time_Zone";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_Time_Zone_CAIRS", or "ConfSetSyncOtherLines.SIP_Time_Zone_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSIPTimeZoneCAIRS(bool includeTableName = false)
        {
            string f = "SIP_Time_Zone_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_Location", or "ConfSetSyncOtherLines.SIP_Location" when qualified.
        /// </summary>
        public string FnSIPLocation(bool includeTableName = false)
        {
            string f = "SIP_Location";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_Location_CAIRS", or the prefixed form.
        /// </summary>
        public string FnSIPLocationCAIRS(bool includeTableName = false)
        {
            string f = "SIP_Location_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_Package", or "ConfSetSyncOtherLines.SIP_Package" with includeTableName set.
        /// </summary>
        public string FnSIPPackage(bool includeTableName = false)
        {
            string f = "SIP_Package";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_Package_CAIRS", or "ConfSetSyncOtherLines.SIP_Package_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSIPPackageCAIRS(bool includeTableName = false)
        {
            string f = "SIP_Package_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns the column name "SIP_URI", or its qualified form; the method does not build or
        /// check any URI.
        /// </summary>
        public string FnSIPURI(bool includeTableName = false)
        {
            string f = "SIP_URI";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_URI_CAIRS", or "ConfSetSyncOtherLines.SIP_URI_CAIRS" when qualified.
        /// </summary>
        public string FnSIPURICAIRS(bool includeTableName = false)
        {
            string f = "SIP_URI_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_Sub_Domain", with an underscore inside "Sub_Domain", or
        /// "ConfSetSyncOtherLines.SIP_Sub_Domain" when qualified.
        /// </summary>
        public string FnSIPSubDomain(bool includeTableName = false)
        {
            string f = "SIP_Sub_Domain";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_Sub_Domain_CAIRS", or the prefixed form.
        /// </summary>
        public string FnSIPSubDomainCAIRS(bool includeTableName = false)
        {
            string f = "SIP_Sub_Domain_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_Group_DN", or "ConfSetSyncOtherLines.SIP_Group_DN" when includeTableName is
        /// true.
        /// </summary>
        public string FnSIPGroupDN(bool includeTableName = false)
        {
            string f = "SIP_Group_DN";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_Group_DN_CAIRS", or "ConfSetSyncOtherLines.SIP_Group_DN_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSIPGroupDNCAIRS(bool includeTableName = false)
        {
            string f = "SIP_Group_DN_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Last SIP column: it returns "SIP_Group_Type", or its qualified form.
        /// </summary>
        public string FnSIPGroupType(bool includeTableName = false)
        {
            string f = "SIP_Group_Type";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "SIP_Group_Type_CAIRS", or "ConfSetSyncOtherLines.SIP_Group_Type_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnSIPGroupTypeCAIRS(bool includeTableName = false)
        {
            string f = "SIP_Group_Type_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "CICM_User", or "ConfSetSyncOtherLines.CICM_User" when qualified.
        /// </summary>
        public string FnCICMUser(bool includeTableName = false)
        {
            string f = "CICM_User";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "CICM_User_CAIRS", or the prefixed form.
        /// </summary>
        public string FnCICMUserCAIRS(bool includeTableName = false)
        {
            string f = "CICM_User_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Enterprise", or "ConfSetSyncOtherLines.Enterprise" with includeTableName set.
        /// </summary>
        public string FnEnterprise(bool includeTableName = false)
        {
            string f = "Enterprise";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Enterprise_CAIRS", or "ConfSetSyncOtherLines.Enterprise_CAIRS" when qualified.
        /// </summary>
        public string FnEnterpriseCAIRS(bool includeTableName = false)
        {
            string f = "Enterprise_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "LineClassCodeGUID", or its qualified form. "DataLineClassCodeGUID" and the
        /// short "LCC" column further down are separate names.
        /// </summary>
        public string FnLineClassCodeGUID(bool includeTableName = false)
        {
            string f = "LineClassCodeGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "LineClassCodeGUID_CAIRS", or "ConfSetSyncOtherLines.LineClassCodeGUID_CAIRS"
        /// when qualified.
        /// </summary>
        public string FnLineClassCodeGUIDCAIRS(bool includeTableName = false)
        {
            string f = "LineClassCodeGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "DataLineClassCodeGUID", or "ConfSetSyncOtherLines.DataLineClassCodeGUID" when
        /// qualified.
        /// </summary>
        public string FnDataLineClassCodeGUID(bool includeTableName = false)
        {
            string f = "DataLineClassCodeGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "DataLineClassCodeGUID_CAIRS", or the prefixed form.
        /// </summary>
        public string FnDataLineClassCodeGUIDCAIRS(bool includeTableName = false)
        {
            string f = "DataLineClassCodeGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Switch_Hunt_Group", or "ConfSetSyncOtherLines.Switch_Hunt_Group" when
        /// includeTableName is true.
        /// </summary>
        public string FnSwitchHuntGroup(bool includeTableName = false)
        {
            string f = "Switch_Hunt_Group";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Switch_Hunt_Group_CAIRS", or "ConfSetSyncOtherLines.Switch_Hunt_Group_CAIRS"
        /// when qualified.
        /// </summary>
        public string FnSwitchHuntGroupCAIRS(bool includeTableName = false)
        {
            string f = "Switch_Hunt_Group_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Start of a run of short upper-case column names. It returns "LHK", or
        /// "ConfSetSyncOtherLines.LHK" when qualified.
        /// </summary>
        public string FnLHK(bool includeTableName = false)
        {
            string f = "LHK";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "LHK_CAIRS", or "ConfSetSyncOtherLines.LHK_CAIRS" when qualified.
        /// </summary>
        public string FnLHKCAIRS(bool includeTableName = false)
        {
            string f = "LHK_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "FDN", or "ConfSetSyncOtherLines.FDN" when qualified.
        /// </summary>
        public string FnFDN(bool includeTableName = false)
        {
            string f = "FDN";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "FDN_CAIRS", or the prefixed form.
        /// </summary>
        public string FnFDNCAIRS(bool includeTableName = false)
        {
            string f = "FDN_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns only the column name "DES", or "ConfSetSyncOtherLines.DES"; nothing here
        /// encrypts or transforms data.
        /// </summary>
        public string FnDES(bool includeTableName = false)
        {
            string f = "DES";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "DES_CAIRS", or "ConfSetSyncOtherLines.DES_CAIRS" when qualified.
        /// </summary>
        public string FnDESCAIRS(bool includeTableName = false)
        {
            string f = "DES_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "LNRS", or its qualified form.
        /// </summary>
        public string FnLNRS(bool includeTableName = false)
        {
            string f = "LNRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "LNRS_CAIRS", or "ConfSetSyncOtherLines.LNRS_CAIRS" when qualified.
        /// </summary>
        public string FnLNRSCAIRS(bool includeTableName = false)
        {
            string f = "LNRS_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "LPK", or "ConfSetSyncOtherLines.LPK" when qualified.
        /// </summary>
        public string FnLPK(bool includeTableName = false)
        {
            string f = "LPK";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "LPK_CAIRS", or the prefixed form.
        /// </summary>
        public string FnLPKCAIRS(bool includeTableName = false)
        {
            string f = "LPK_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "RCO", or "ConfSetSyncOtherLines.RCO" with includeTableName set.
        /// </summary>
        public string FnRCO(bool includeTableName = false)
        {
            string f = "RCO";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "RCO_CAIRS", or "ConfSetSyncOtherLines.RCO_CAIRS" when qualified.
        /// </summary>
        public string FnRCOCAIRS(bool includeTableName = false)
        {
            string f = "RCO_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "AST", or its qualified form.
        /// </summary>
        public string FnAST(bool includeTableName = false)
        {
            string f = "AST";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "AST_CAIRS", or "ConfSetSyncOtherLines.AST_CAIRS" when qualified.
        /// </summary>
        public string FnASTCAIRS(bool includeTableName = false)
        {
            string f = "AST_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "IAPG", or "ConfSetSyncOtherLines.IAPG" when qualified.
        /// </summary>
        public string FnIAPG(bool includeTableName = false)
        {
            string f = "IAPG";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "IAPG_CAIRS", or the prefixed form.
        /// </summary>
        public string FnIAPGCAIRS(bool includeTableName = false)
        {
            string f = "IAPG_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "VoiceMail", written as one word with a capital M, or
        /// "ConfSetSyncOtherLines.VoiceMail" when includeTableName is true.
        /// </summary>
        public string FnVoiceMail(bool includeTableName = false)
        {
            string f = "VoiceMail";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "VoiceMail_CAIRS", or "ConfSetSyncOtherLines.VoiceMail_CAIRS" when qualified.
        /// </summary>
        public string FnVoiceMailCAIRS(bool includeTableName = false)
        {
            string f = "VoiceMail_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "CallPickUpGroupMemberGUID", or its qualified form. The member column comes
        /// before the group column here, and both keep the capital U in "PickUp".
        /// </summary>
        public string FnCallPickUpGroupMemberGUID(bool includeTableName = false)
        {
            string f = "CallPickUpGroupMemberGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "CallPickUpGroupMemberGUID_CAIRS", or
        /// "ConfSetSyncOtherLines.CallPickUpGroupMemberGUID_CAIRS" when qualified.
        /// </summary>
        public string FnCallPickUpGroupMemberGUIDCAIRS(bool includeTableName = false)
        {
            string f = "CallPickUpGroupMemberGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "CallPickUpGroupGUID", or "ConfSetSyncOtherLines.CallPickUpGroupGUID" when
        /// qualified.
        /// </summary>
        public string FnCallPickUpGroupGUID(bool includeTableName = false)
        {
            string f = "CallPickUpGroupGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "CallPickUpGroupGUID_CAIRS", or the prefixed form.
        /// </summary>
        public string FnCallPickUpGroupGUIDCAIRS(bool includeTableName = false)
        {
            string f = "CallPickUpGroupGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "CPU_Options", or "ConfSetSyncOtherLines.CPU_Options" with includeTableName set.
        /// The plain "Options" column below is a separate name.
        /// </summary>
        public string FnCPUOptions(bool includeTableName = false)
        {
            string f = "CPU_Options";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "CPU_Options_CAIRS", or "ConfSetSyncOtherLines.CPU_Options_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnCPUOptionsCAIRS(bool includeTableName = false)
        {
            string f = "CPU_Options_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "IntercomGroupMemberGUID", or its qualified form, following the same
        /// member-then-group order as the pickup group columns.
        /// </summary>
        public string FnIntercomGroupMemberGUID(bool includeTableName = false)
        {
            string f = "IntercomGroupMemberGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "IntercomGroupMemberGUID_CAIRS", or
        /// "ConfSetSyncOtherLines.IntercomGroupMemberGUID_CAIRS" when qualified.
        /// </summary>
        public string FnIntercomGroupMemberGUIDCAIRS(bool includeTableName = false)
        {
            string f = "IntercomGroupMemberGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "IntercomGroupGUID", or "ConfSetSyncOtherLines.IntercomGroupGUID" when
        /// qualified.
        /// </summary>
        public string FnIntercomGroupGUID(bool includeTableName = false)
        {
            string f = "IntercomGroupGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "IntercomGroupGUID_CAIRS", or the prefixed form.
        /// </summary>
        public string FnIntercomGroupGUIDCAIRS(bool includeTableName = false)
        {
            string f = "IntercomGroupGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Unlike the GUID columns above it, this name uses an underscore: "Intercom_Address", or
        /// "ConfSetSyncOtherLines.Intercom_Address" when includeTableName is true.
        /// </summary>
        public string FnIntercomAddress(bool includeTableName = false)
        {
            string f = "Intercom_Address";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Intercom_Address_CAIRS", or "ConfSetSyncOtherLines.Intercom_Address_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnIntercomAddressCAIRS(bool includeTableName = false)
        {
            string f = "Intercom_Address_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Casing is kept as written: "AcdGroupGUID" has a lower-case "cd" and an upper-case
        /// "GUID". Qualified, it is "ConfSetSyncOtherLines.AcdGroupGUID".
        /// </summary>
        public string FnAcdGroupGUID(bool includeTableName = false)
        {
            string f = "AcdGroupGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "AcdGroupGUID_CAIRS", or "ConfSetSyncOtherLines.AcdGroupGUID_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnAcdGroupGUIDCAIRS(bool includeTableName = false)
        {
            string f = "AcdGroupGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Options", or "ConfSetSyncOtherLines.Options" when qualified.
        /// </summary>
        public string FnOptions(bool includeTableName = false)
        {
            string f = "Options";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Options_CAIRS", or the prefixed form.
        /// </summary>
        public string FnOptionsCAIRS(bool includeTableName = false)
        {
            string f = "Options_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "LCC", or "ConfSetSyncOtherLines.LCC" with includeTableName set; it is a
        /// separate column from "LineClassCodeGUID".
        /// </summary>
        public string FnLCC(bool includeTableName = false)
        {
            string f = "LCC";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// The suffix makes three C's in a row, "LCC_CAIRS", and the method name FnLCCCAIRS does
        /// the same. Qualified, it is "ConfSetSyncOtherLines.LCC_CAIRS".
        /// </summary>
        public string FnLCCCAIRS(bool includeTableName = false)
        {
            string f = "LCC_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Expansion_Module", or its qualified form. "Expansion_Module_Count" is a
        /// separate column that starts with the same text.
        /// </summary>
        public string FnExpansionModule(bool includeTableName = false)
        {
            string f = "Expansion_Module";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Expansion_Module_CAIRS", or "ConfSetSyncOtherLines.Expansion_Module_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnExpansionModuleCAIRS(bool includeTableName = false)
        {
            string f = "Expansion_Module_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns the column name "Expansion_Module_Count", or
        /// "ConfSetSyncOtherLines.Expansion_Module_Count"; no count is computed here.
        /// </summary>
        public string FnExpansionModuleCount(bool includeTableName = false)
        {
            string f = "Expansion_Module_Count";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// "_CAIRS" comes after "Count", giving "Expansion_Module_Count_CAIRS", not
        /// "Expansion_Module_CAIRS_Count".
        /// </summary>
        public string FnExpansionModuleCountCAIRS(bool includeTableName = false)
        {
            string f = "Expansion_Module_Count_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Starts a run of location columns. It returns "BuildingGUID", or
        /// "ConfSetSyncOtherLines.BuildingGUID" when includeTableName is true.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string f = "BuildingGUID";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "BuildingGUID_CAIRS", or "ConfSetSyncOtherLines.BuildingGUID_CAIRS" when
        /// qualified.
        /// </summary>
        public string FnBuildingGUIDCAIRS(bool includeTableName = false)
        {
            string f = "BuildingGUID_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Floor", or its qualified form.
        /// </summary>
        public string FnFloor(bool includeTableName = false)
        {
            string f = "Floor";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Floor_CAIRS", or "ConfSetSyncOtherLines.Floor_CAIRS" when qualified.
        /// </summary>
        public string FnFloorCAIRS(bool includeTableName = false)
        {
            string f = "Floor_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Room", or "ConfSetSyncOtherLines.Room" when qualified.
        /// </summary>
        public string FnRoom(bool includeTableName = false)
        {
            string f = "Room";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Room_CAIRS", or the prefixed form.
        /// </summary>
        public string FnRoomCAIRS(bool includeTableName = false)
        {
            string f = "Room_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Jack", or "ConfSetSyncOtherLines.Jack" with includeTableName set.
        /// </summary>
        public string FnJack(bool includeTableName = false)
        {
            string f = "Jack";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Jack_CAIRS", or "ConfSetSyncOtherLines.Jack_CAIRS" when qualified.
        /// </summary>
        public string FnJackCAIRS(bool includeTableName = false)
        {
            string f = "Jack_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// First of three Connectivity_Misc columns, numbered like the Set_Misc and Directory_Misc
        /// groups. It returns "Connectivity_Misc_1", or its qualified form.
        /// </summary>
        public string FnConnectivityMisc1(bool includeTableName = false)
        {
            string f = "Connectivity_Misc_1";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Connectivity_Misc_1_CAIRS", or
        /// "ConfSetSyncOtherLines.Connectivity_Misc_1_CAIRS" when qualified.
        /// </summary>
        public string FnConnectivityMisc1CAIRS(bool includeTableName = false)
        {
            string f = "Connectivity_Misc_1_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Connectivity_Misc_2", or "ConfSetSyncOtherLines.Connectivity_Misc_2" when
        /// qualified.
        /// </summary>
        public string FnConnectivityMisc2(bool includeTableName = false)
        {
            string f = "Connectivity_Misc_2";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Connectivity_Misc_2_CAIRS", or the prefixed form.
        /// </summary>
        public string FnConnectivityMisc2CAIRS(bool includeTableName = false)
        {
            string f = "Connectivity_Misc_2_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Connectivity_Misc_3", or "ConfSetSyncOtherLines.Connectivity_Misc_3" when
        /// includeTableName is true; no higher Connectivity_Misc number has a method.
        /// </summary>
        public string FnConnectivityMisc3(bool includeTableName = false)
        {
            string f = "Connectivity_Misc_3";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Connectivity_Misc_3_CAIRS", or
        /// "ConfSetSyncOtherLines.Connectivity_Misc_3_CAIRS" when qualified.
        /// </summary>
        public string FnConnectivityMisc3CAIRS(bool includeTableName = false)
        {
            string f = "Connectivity_Misc_3_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "BFTN", or its qualified form.
        /// </summary>
        public string FnBFTN(bool includeTableName = false)
        {
            string f = "BFTN";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "BFTN_CAIRS", or "ConfSetSyncOtherLines.BFTN_CAIRS" when qualified.
        /// </summary>
        public string FnBFTNCAIRS(bool includeTableName = false)
        {
            string f = "BFTN_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns the plain "Channel", or "ConfSetSyncOtherLines.Channel"; it is a different
        /// column from "Button_Channel".
        /// </summary>
        public string FnChannel(bool includeTableName = false)
        {
            string f = "Channel";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "Channel_CAIRS", or the prefixed form.
        /// </summary>
        public string FnChannelCAIRS(bool includeTableName = false)
        {
            string f = "Channel_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Returns "PrimaryExtension", written with no underscore, or
        /// "ConfSetSyncOtherLines.PrimaryExtension" with includeTableName set.
        /// </summary>
        public string FnPrimaryExtension(bool includeTableName = false)
        {
            string f = "PrimaryExtension";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

        /// <summary>
        /// Last method of the class: it returns "PrimaryExtension_CAIRS", or
        /// "ConfSetSyncOtherLines.PrimaryExtension_CAIRS" when qualified. A new column needs its
        /// own method in this same form, with a "_CAIRS" twin after it if it follows the paired
        /// pattern.
        /// </summary>
        public string FnPrimaryExtensionCAIRS(bool includeTableName = false)
        {
            string f = "PrimaryExtension_CAIRS";
            if (includeTableName)
                f = "ConfSetSyncOtherLines." + f;

            return f;
        }

    }
}
