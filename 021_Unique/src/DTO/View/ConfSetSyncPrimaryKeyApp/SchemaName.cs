/*
 * Supplies fixed name strings for one table or view. TableOrViewName returns the bare object name.
 * Each Fn method returns one member name, either alone or qualified with that object name and a
 * dot. The class has no fields, so results never depend on the instance, on call order or on
 * earlier calls. Apart from the first five names, every name comes in a pair with a sibling whose
 * text is the same plus a trailing "_CAIRS". Each method writes out the qualifying prefix as its
 * own literal instead of reading it from TableOrViewName, so renaming the object means editing
 * every method.
 */
namespace Unique.DTO.View.ConfSetSyncPrimaryKeyApp
{
    /// <summary>
    /// Instances hold no state, so any instance returns exactly the same strings as any other. Each
    /// result is either a single literal or the concatenation of the object-name literal, a dot and
    /// a member literal.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare object name with no schema part, brackets or quotes. The Fn methods
        /// prepend this same text when asked to qualify, but they repeat the literal rather than
        /// call this method, so the two must be kept matching by hand.
        /// </summary>
        public string TableOrViewName()
        {
            return "ConfSetSyncPrimaryKeyApp";

        }
        /// <summary>
        /// Returns "GUID", or "ConfSetSyncPrimaryKeyApp.GUID" when includeTableName is true.
        /// Calling FnGUID() with no argument gives the bare form because the parameter defaults to
        /// false.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // The bare name is assigned first so the single branch below only has to add the
            // prefix. Every later Fn method uses this same two-step shape, changing only the
            // member literal.
            string RetVal = "GUID";
            // Qualifying is plain string concatenation with no quoting or escaping, so the result
            // is ConfSetSyncPrimaryKeyApp.GUID and never a bracketed identifier. The dot is part
            // of the prefix literal, not added separately.
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            // The result is never null or empty, because both paths end in a non-empty literal.
            // The qualified form is always exactly 25 characters longer than the bare one: the
            // 24-character object name plus the dot.
            return RetVal;
        }
        /// <summary>
        /// Returns "SyncProjectGUID", qualified as "ConfSetSyncPrimaryKeyApp.SyncProjectGUID" when
        /// includeTableName is true. Like GUID, Processing_State, Record_State and Status, this
        /// name has no _CAIRS sibling.
        /// </summary>
        public string FnSyncProjectGUID(bool includeTableName = false)
        {
            string RetVal = "SyncProjectGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// The method name drops the underscore that the returned text keeps: the result is
        /// "Processing_State", or "ConfSetSyncPrimaryKeyApp.Processing_State" when qualified.
        /// Anyone searching for the stored name must search for the underscored form.
        /// </summary>
        public string FnProcessingState(bool includeTableName = false)
        {
            string RetVal = "Processing_State";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Record_State" with its underscore, or "ConfSetSyncPrimaryKeyApp.Record_State"
        /// when includeTableName is true. It has no _CAIRS counterpart.
        /// </summary>
        public string FnRecordState(bool includeTableName = false)
        {
            string RetVal = "Record_State";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Status", or "ConfSetSyncPrimaryKeyApp.Status" when qualified. This is the last
        /// name without a paired _CAIRS variant; from here to the end of the class, methods come in
        /// base-and-_CAIRS pairs.
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            string RetVal = "Status";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SetMainGUID", or "ConfSetSyncPrimaryKeyApp.SetMainGUID" when qualified. It
        /// starts the pattern in which each base method is followed directly by a sibling returning
        /// the same text plus "_CAIRS".
        /// </summary>
        public string FnSetMainGUID(bool includeTableName = false)
        {
            string RetVal = "SetMainGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Sibling of FnSetMainGUID. It returns "SetMainGUID_CAIRS", so with includeTableName true
        /// the result is "ConfSetSyncPrimaryKeyApp.SetMainGUID_CAIRS". The suffix is part of the
        /// literal, not appended at run time.
        /// </summary>
        public string FnSetMainGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "SetMainGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SiteGUID", or "ConfSetSyncPrimaryKeyApp.SiteGUID" when qualified.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string RetVal = "SiteGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SiteGUID_CAIRS", the _CAIRS sibling of FnSiteGUID. Qualified, it becomes
        /// "ConfSetSyncPrimaryKeyApp.SiteGUID_CAIRS".
        /// </summary>
        public string FnSiteGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "SiteGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Device_Identifier". The method name has no underscores but the text has
        /// three, so qualifying gives "ConfSetSyncPrimaryKeyApp.Set_Device_Identifier".
        /// </summary>
        public string FnSetDeviceIdentifier(bool includeTableName = false)
        {
            string RetVal = "Set_Device_Identifier";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Device_Identifier_CAIRS", keeping all the underscores of the base name
        /// before the suffix.
        /// </summary>
        public string FnSetDeviceIdentifierCAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Device_Identifier_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SwitchGUID", or "ConfSetSyncPrimaryKeyApp.SwitchGUID" when includeTableName is
        /// true.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string RetVal = "SwitchGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// The _CAIRS sibling of FnSwitchGUID. It returns "SwitchGUID_CAIRS", qualified as
        /// "ConfSetSyncPrimaryKeyApp.SwitchGUID_CAIRS".
        /// </summary>
        public string FnSwitchGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "SwitchGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "OrganizationGUID", or the dot-qualified
        /// "ConfSetSyncPrimaryKeyApp.OrganizationGUID".
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string RetVal = "OrganizationGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "OrganizationGUID_CAIRS", which is the base text of FnOrganizationGUID plus the
        /// suffix.
        /// </summary>
        public string FnOrganizationGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "OrganizationGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SubscriberGUID", or "ConfSetSyncPrimaryKeyApp.SubscriberGUID" when qualified.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string RetVal = "SubscriberGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SubscriberGUID_CAIRS", the paired variant of FnSubscriberGUID.
        /// </summary>
        public string FnSubscriberGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "SubscriberGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "TCOGuid". Unlike most names here, it ends in "Guid", not "GUID", and the
        /// returned casing is passed through unchanged.
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            string RetVal = "TCOGuid";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "TCOGuid_CAIRS", keeping the mixed-case "Guid" of its base.
        /// </summary>
        public string FnTCOGuidCAIRS(bool includeTableName = false)
        {
            string RetVal = "TCOGuid_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SetTemplateGUID", or "ConfSetSyncPrimaryKeyApp.SetTemplateGUID" when qualified.
        /// </summary>
        public string FnSetTemplateGUID(bool includeTableName = false)
        {
            string RetVal = "SetTemplateGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SetTemplateGUID_CAIRS", the sibling of FnSetTemplateGUID.
        /// </summary>
        public string FnSetTemplateGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "SetTemplateGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SetTypeGUID", or the qualified "ConfSetSyncPrimaryKeyApp.SetTypeGUID".
        /// </summary>
        public string FnSetTypeGUID(bool includeTableName = false)
        {
            string RetVal = "SetTypeGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SetTypeGUID_CAIRS".
        /// </summary>
        public string FnSetTypeGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "SetTypeGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "PortGUID", or "ConfSetSyncPrimaryKeyApp.PortGUID" when includeTableName is
        /// true.
        /// </summary>
        public string FnPortGUID(bool includeTableName = false)
        {
            string RetVal = "PortGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "PortGUID_CAIRS", the paired variant of FnPortGUID.
        /// </summary>
        public string FnPortGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "PortGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "PortDescription" with no underscore, so the method name and the text match
        /// apart from the Fn prefix.
        /// </summary>
        public string FnPortDescription(bool includeTableName = false)
        {
            string RetVal = "PortDescription";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "PortDescription_CAIRS"; qualified, it is
        /// "ConfSetSyncPrimaryKeyApp.PortDescription_CAIRS".
        /// </summary>
        public string FnPortDescriptionCAIRS(bool includeTableName = false)
        {
            string RetVal = "PortDescription_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "FeatureKeyMapGUID", or "ConfSetSyncPrimaryKeyApp.FeatureKeyMapGUID" when
        /// qualified.
        /// </summary>
        public string FnFeatureKeyMapGUID(bool includeTableName = false)
        {
            string RetVal = "FeatureKeyMapGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "FeatureKeyMapGUID_CAIRS".
        /// </summary>
        public string FnFeatureKeyMapGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "FeatureKeyMapGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Trouble_Restoration_Priority". The underscores are not in the method name, so
        /// the text has to be read from the literal and cannot be inferred from the name.
        /// </summary>
        public string FnTroubleRestorationPriority(bool includeTableName = false)
        {
            string RetVal = "Trouble_Restoration_Priority";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Trouble_Restoration_Priority_CAIRS"; qualifying adds the same 25-character
        /// prefix as every other method.
        /// </summary>
        public string FnTroubleRestorationPriorityCAIRS(bool includeTableName = false)
        {
            string RetVal = "Trouble_Restoration_Priority_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "IP_Address", or "ConfSetSyncPrimaryKeyApp.IP_Address" when qualified.
        /// </summary>
        public string FnIPAddress(bool includeTableName = false)
        {
            string RetVal = "IP_Address";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "IP_Address_CAIRS", the sibling of FnIPAddress.
        /// </summary>
        public string FnIPAddressCAIRS(bool includeTableName = false)
        {
            string RetVal = "IP_Address_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "MAC_Address", or "ConfSetSyncPrimaryKeyApp.MAC_Address" when qualified.
        /// </summary>
        public string FnMACAddress(bool includeTableName = false)
        {
            string RetVal = "MAC_Address";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "MAC_Address_CAIRS".
        /// </summary>
        public string FnMACAddressCAIRS(bool includeTableName = false)
        {
            string RetVal = "MAC_Address_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_1". This starts a run of twenty numbered names, Set_Misc_1 through
        /// Set_Misc_20, each followed by its _CAIRS sibling. The number in each method name matches
        /// the number in its text.
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_1";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_1_CAIRS"; qualified, it becomes
        /// "ConfSetSyncPrimaryKeyApp.Set_Misc_1_CAIRS".
        /// </summary>
        public string FnSetMisc1CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_1_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_2", the second of the numbered Set_Misc names.
        /// </summary>
        public string FnSetMisc2(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_2";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_2_CAIRS".
        /// </summary>
        public string FnSetMisc2CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_2_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_3", or the prefixed form when includeTableName is true.
        /// </summary>
        public string FnSetMisc3(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_3";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_3_CAIRS".
        /// </summary>
        public string FnSetMisc3CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_3_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_4".
        /// </summary>
        public string FnSetMisc4(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_4";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_4_CAIRS".
        /// </summary>
        public string FnSetMisc4CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_4_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_5".
        /// </summary>
        public string FnSetMisc5(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_5";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_5_CAIRS".
        /// </summary>
        public string FnSetMisc5CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_5_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_6".
        /// </summary>
        public string FnSetMisc6(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_6";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_6_CAIRS".
        /// </summary>
        public string FnSetMisc6CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_6_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_7".
        /// </summary>
        public string FnSetMisc7(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_7";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_7_CAIRS".
        /// </summary>
        public string FnSetMisc7CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_7_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_8".
        /// </summary>
        public string FnSetMisc8(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_8";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_8_CAIRS".
        /// </summary>
        public string FnSetMisc8CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_8_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_9", the last single-digit name in the run.
        /// </summary>
        public string FnSetMisc9(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_9";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_9_CAIRS".
        /// </summary>
        public string FnSetMisc9CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_9_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_10". Numbers are written without zero padding, so this sorts before
        /// "Set_Misc_2" in a plain string ordering.
        /// </summary>
        public string FnSetMisc10(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_10";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_10_CAIRS".
        /// </summary>
        public string FnSetMisc10CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_10_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_11".
        /// </summary>
        public string FnSetMisc11(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_11";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_11_CAIRS".
        /// </summary>
        public string FnSetMisc11CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_11_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_12".
        /// </summary>
        public string FnSetMisc12(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_12";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_12_CAIRS".
        /// </summary>
        public string FnSetMisc12CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_12_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_13".
        /// </summary>
        public string FnSetMisc13(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_13";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_13_CAIRS".
        /// </summary>
        public string FnSetMisc13CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_13_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_14".
        /// </summary>
        public string FnSetMisc14(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_14";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_14_CAIRS".
        /// </summary>
        public string FnSetMisc14CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_14_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_15".
        /// </summary>
        public string FnSetMisc15(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_15";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_15_CAIRS".
        /// </summary>
        public string FnSetMisc15CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_15_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_16".
        /// </summary>
        public string FnSetMisc16(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_16";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_16_CAIRS".
        /// </summary>
        public string FnSetMisc16CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_16_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_17".
        /// </summary>
        public string FnSetMisc17(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_17";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_17_CAIRS".
        /// </summary>
        public string FnSetMisc17CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_17_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_18".
        /// </summary>
        public string FnSetMisc18(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_18";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_18_CAIRS".
        /// </summary>
        public string FnSetMisc18CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_18_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_19".
        /// </summary>
        public string FnSetMisc19(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_19";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_19_CAIRS".
        /// </summary>
        public string FnSetMisc19CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_19_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_20", the highest number in the Set_Misc run.
        /// </summary>
        public string FnSetMisc20(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_20";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Misc_20_CAIRS"; qualified, it is
        /// "ConfSetSyncPrimaryKeyApp.Set_Misc_20_CAIRS".
        /// </summary>
        public string FnSetMisc20CAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Misc_20_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Name_In_Switch", or "ConfSetSyncPrimaryKeyApp.Set_Name_In_Switch" when
        /// qualified.
        /// </summary>
        public string FnSetNameInSwitch(bool includeTableName = false)
        {
            string RetVal = "Set_Name_In_Switch";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Set_Name_In_Switch_CAIRS".
        /// </summary>
        public string FnSetNameInSwitchCAIRS(bool includeTableName = false)
        {
            string RetVal = "Set_Name_In_Switch_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Hybrid_Digital", or the prefixed form when includeTableName is true.
        /// </summary>
        public string FnHybridDigital(bool includeTableName = false)
        {
            string RetVal = "Hybrid_Digital";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Hybrid_Digital_CAIRS".
        /// </summary>
        public string FnHybridDigitalCAIRS(bool includeTableName = false)
        {
            string RetVal = "Hybrid_Digital_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Primary_Number_Button".
        /// </summary>
        public string FnPrimaryNumberButton(bool includeTableName = false)
        {
            string RetVal = "Primary_Number_Button";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Primary_Number_Button_CAIRS".
        /// </summary>
        public string FnPrimaryNumberButtonCAIRS(bool includeTableName = false)
        {
            string RetVal = "Primary_Number_Button_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Coverage_Path_1". Only two numbered coverage-path names exist, this one and
        /// Coverage_Path_2.
        /// </summary>
        public string FnCoveragePath1(bool includeTableName = false)
        {
            string RetVal = "Coverage_Path_1";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Coverage_Path_1_CAIRS".
        /// </summary>
        public string FnCoveragePath1CAIRS(bool includeTableName = false)
        {
            string RetVal = "Coverage_Path_1_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Coverage_Path_2".
        /// </summary>
        public string FnCoveragePath2(bool includeTableName = false)
        {
            string RetVal = "Coverage_Path_2";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Coverage_Path_2_CAIRS".
        /// </summary>
        public string FnCoveragePath2CAIRS(bool includeTableName = false)
        {
            string RetVal = "Coverage_Path_2_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "EmergencyResponseLocationGUID", or
        /// "ConfSetSyncPrimaryKeyApp.EmergencyResponseLocationGUID" when qualified.
        /// </summary>
        public string FnEmergencyResponseLocationGUID(bool includeTableName = false)
        {
            string RetVal = "EmergencyResponseLocationGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "EmergencyResponseLocationGUID_CAIRS".
        /// </summary>
        public string FnEmergencyResponseLocationGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "EmergencyResponseLocationGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SetButtonGUID".
        /// </summary>
        public string FnSetButtonGUID(bool includeTableName = false)
        {
            string RetVal = "SetButtonGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SetButtonGUID_CAIRS".
        /// </summary>
        public string FnSetButtonGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "SetButtonGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SetGUID". This is a different string from "SetMainGUID" and "SetButtonGUID", so
        /// the three must not be swapped.
        /// </summary>
        public string FnSetGUID(bool includeTableName = false)
        {
            string RetVal = "SetGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SetGUID_CAIRS".
        /// </summary>
        public string FnSetGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "SetGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Button_Number", or the prefixed form when qualified.
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false)
        {
            string RetVal = "Button_Number";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Button_Number_CAIRS".
        /// </summary>
        public string FnButtonNumberCAIRS(bool includeTableName = false)
        {
            string RetVal = "Button_Number_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Button_Type".
        /// </summary>
        public string FnButtonType(bool includeTableName = false)
        {
            string RetVal = "Button_Type";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Button_Type_CAIRS".
        /// </summary>
        public string FnButtonTypeCAIRS(bool includeTableName = false)
        {
            string RetVal = "Button_Type_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Button_Channel". It is distinct from the plain "Channel" returned by FnChannel
        /// near the end of the class.
        /// </summary>
        public string FnButtonChannel(bool includeTableName = false)
        {
            string RetVal = "Button_Channel";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Button_Channel_CAIRS".
        /// </summary>
        public string FnButtonChannelCAIRS(bool includeTableName = false)
        {
            string RetVal = "Button_Channel_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "DirectoryLineGUID", or "ConfSetSyncPrimaryKeyApp.DirectoryLineGUID" when
        /// qualified.
        /// </summary>
        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            string RetVal = "DirectoryLineGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "DirectoryLineGUID_CAIRS".
        /// </summary>
        public string FnDirectoryLineGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "DirectoryLineGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "NumberPlanListingGUID".
        /// </summary>
        public string FnNumberPlanListingGUID(bool includeTableName = false)
        {
            string RetVal = "NumberPlanListingGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "NumberPlanListingGUID_CAIRS".
        /// </summary>
        public string FnNumberPlanListingGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "NumberPlanListingGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "PrimaryDirectoryLineListingGUID".
        /// </summary>
        public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false)
        {
            string RetVal = "PrimaryDirectoryLineListingGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "PrimaryDirectoryLineListingGUID_CAIRS"; at 38 characters, it is one of the
        /// longest bare names here.
        /// </summary>
        public string FnPrimaryDirectoryLineListingGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "PrimaryDirectoryLineListingGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns the abbreviated "DirLinePropsGUID". It is a separate string from the
        /// "DirectoryLinePropertiesGUID" returned by FnDirectoryLinePropertiesGUID, and the two are
        /// not interchangeable.
        /// </summary>
        public string FnDirLinePropsGUID(bool includeTableName = false)
        {
            string RetVal = "DirLinePropsGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "DirLinePropsGUID_CAIRS".
        /// </summary>
        public string FnDirLinePropsGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "DirLinePropsGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Trouble_Priority". It is separate from "Trouble_Restoration_Priority".
        /// </summary>
        public string FnTroublePriority(bool includeTableName = false)
        {
            string RetVal = "Trouble_Priority";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Trouble_Priority_CAIRS".
        /// </summary>
        public string FnTroublePriorityCAIRS(bool includeTableName = false)
        {
            string RetVal = "Trouble_Priority_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Yearly_Audit_Date". Only the name is returned; no date value or format is
        /// involved.
        /// </summary>
        public string FnYearlyAuditDate(bool includeTableName = false)
        {
            string RetVal = "Yearly_Audit_Date";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Yearly_Audit_Date_CAIRS".
        /// </summary>
        public string FnYearlyAuditDateCAIRS(bool includeTableName = false)
        {
            string RetVal = "Yearly_Audit_Date_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Install_Date".
        /// </summary>
        public string FnInstallDate(bool includeTableName = false)
        {
            string RetVal = "Install_Date";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Install_Date_CAIRS".
        /// </summary>
        public string FnInstallDateCAIRS(bool includeTableName = false)
        {
            string RetVal = "Install_Date_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Personnel", or "ConfSetSyncPrimaryKeyApp.Personnel" when qualified.
        /// </summary>
        public string FnPersonnel(bool includeTableName = false)
        {
            string RetVal = "Personnel";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Personnel_CAIRS".
        /// </summary>
        public string FnPersonnelCAIRS(bool includeTableName = false)
        {
            string RetVal = "Personnel_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Job_Description".
        /// </summary>
        public string FnJobDescription(bool includeTableName = false)
        {
            string RetVal = "Job_Description";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Job_Description_CAIRS".
        /// </summary>
        public string FnJobDescriptionCAIRS(bool includeTableName = false)
        {
            string RetVal = "Job_Description_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Office_Symbol".
        /// </summary>
        public string FnOfficeSymbol(bool includeTableName = false)
        {
            string RetVal = "Office_Symbol";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Office_Symbol_CAIRS".
        /// </summary>
        public string FnOfficeSymbolCAIRS(bool includeTableName = false)
        {
            string RetVal = "Office_Symbol_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Contact_Phone_Number".
        /// </summary>
        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            string RetVal = "Contact_Phone_Number";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Contact_Phone_Number_CAIRS".
        /// </summary>
        public string FnContactPhoneNumberCAIRS(bool includeTableName = false)
        {
            string RetVal = "Contact_Phone_Number_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Key_Word"; the text splits the word with an underscore, though the method name
        /// does not.
        /// </summary>
        public string FnKeyWord(bool includeTableName = false)
        {
            string RetVal = "Key_Word";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Key_Word_CAIRS".
        /// </summary>
        public string FnKeyWordCAIRS(bool includeTableName = false)
        {
            string RetVal = "Key_Word_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Public_Display_Name". It is one of three display-name strings, alongside
        /// Private_Display_Name and Long_Display_Name.
        /// </summary>
        public string FnPublicDisplayName(bool includeTableName = false)
        {
            string RetVal = "Public_Display_Name";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Public_Display_Name_CAIRS".
        /// </summary>
        public string FnPublicDisplayNameCAIRS(bool includeTableName = false)
        {
            string RetVal = "Public_Display_Name_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Private_Display_Name".
        /// </summary>
        public string FnPrivateDisplayName(bool includeTableName = false)
        {
            string RetVal = "Private_Display_Name";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Private_Display_Name_CAIRS".
        /// </summary>
        public string FnPrivateDisplayNameCAIRS(bool includeTableName = false)
        {
            string RetVal = "Private_Display_Name_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Long_Display_Name".
        /// </summary>
        public string FnLongDisplayName(bool includeTableName = false)
        {
            string RetVal = "Long_Display_Name";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Long_Display_Name_CAIRS".
        /// </summary>
        public string FnLongDisplayNameCAIRS(bool includeTableName = false)
        {
            string RetVal = "Long_Display_Name_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Publishing", or "ConfSetSyncPrimaryKeyApp.Publishing" when qualified.
        /// </summary>
        public string FnPublishing(bool includeTableName = false)
        {
            string RetVal = "Publishing";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Publishing_CAIRS".
        /// </summary>
        public string FnPublishingCAIRS(bool includeTableName = false)
        {
            string RetVal = "Publishing_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Alt_Number".
        /// </summary>
        public string FnAltNumber(bool includeTableName = false)
        {
            string RetVal = "Alt_Number";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Alt_Number_CAIRS".
        /// </summary>
        public string FnAltNumberCAIRS(bool includeTableName = false)
        {
            string RetVal = "Alt_Number_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_1". This starts ten numbered Directory_Misc names, 1 through 10,
        /// each with a _CAIRS sibling and no zero padding.
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_1";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_1_CAIRS".
        /// </summary>
        public string FnDirectoryMisc1CAIRS(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_1_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_2".
        /// </summary>
        public string FnDirectoryMisc2(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_2";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_2_CAIRS".
        /// </summary>
        public string FnDirectoryMisc2CAIRS(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_2_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_3".
        /// </summary>
        public string FnDirectoryMisc3(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_3";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_3_CAIRS".
        /// </summary>
        public string FnDirectoryMisc3CAIRS(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_3_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_4".
        /// </summary>
        public string FnDirectoryMisc4(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_4";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_4_CAIRS".
        /// </summary>
        public string FnDirectoryMisc4CAIRS(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_4_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_5".
        /// </summary>
        public string FnDirectoryMisc5(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_5";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_5_CAIRS".
        /// </summary>
        public string FnDirectoryMisc5CAIRS(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_5_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_6".
        /// </summary>
        public string FnDirectoryMisc6(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_6";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_6_CAIRS".
        /// </summary>
        public string FnDirectoryMisc6CAIRS(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_6_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_7".
        /// </summary>
        public string FnDirectoryMisc7(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_7";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_7_CAIRS".
        /// </summary>
        public string FnDirectoryMisc7CAIRS(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_7_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_8".
        /// </summary>
        public string FnDirectoryMisc8(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_8";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_8_CAIRS".
        /// </summary>
        public string FnDirectoryMisc8CAIRS(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_8_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_9".
        /// </summary>
        public string FnDirectoryMisc9(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_9";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_9_CAIRS".
        /// </summary>
        public string FnDirectoryMisc9CAIRS(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_9_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_10", the last of the Directory_Misc run.
        /// </summary>
        public string FnDirectoryMisc10(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_10";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Directory_Misc_10_CAIRS"; qualified, it is
        /// "ConfSetSyncPrimaryKeyApp.Directory_Misc_10_CAIRS".
        /// </summary>
        public string FnDirectoryMisc10CAIRS(bool includeTableName = false)
        {
            string RetVal = "Directory_Misc_10_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Call_Appearance_Number".
        /// </summary>
        public string FnCallAppearanceNumber(bool includeTableName = false)
        {
            string RetVal = "Call_Appearance_Number";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Call_Appearance_Number_CAIRS".
        /// </summary>
        public string FnCallAppearanceNumberCAIRS(bool includeTableName = false)
        {
            string RetVal = "Call_Appearance_Number_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Active_Or_Suspended", or the prefixed form when qualified.
        /// </summary>
        public string FnActiveOrSuspended(bool includeTableName = false)
        {
            string RetVal = "Active_Or_Suspended";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Active_Or_Suspended_CAIRS".
        /// </summary>
        public string FnActiveOrSuspendedCAIRS(bool includeTableName = false)
        {
            string RetVal = "Active_Or_Suspended_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "DirectoryLinePropertiesGUID", the long form. The shorter "DirLinePropsGUID"
        /// comes from a different method.
        /// </summary>
        public string FnDirectoryLinePropertiesGUID(bool includeTableName = false)
        {
            string RetVal = "DirectoryLinePropertiesGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "DirectoryLinePropertiesGUID_CAIRS".
        /// </summary>
        public string FnDirectoryLinePropertiesGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "DirectoryLinePropertiesGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ClassOfServiceGUID". It is the first of three class-of-service names, followed
        /// by the Data and Voice variants.
        /// </summary>
        public string FnClassOfServiceGUID(bool includeTableName = false)
        {
            string RetVal = "ClassOfServiceGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ClassOfServiceGUID_CAIRS".
        /// </summary>
        public string FnClassOfServiceGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "ClassOfServiceGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ClassOfServiceDataGUID".
        /// </summary>
        public string FnClassOfServiceDataGUID(bool includeTableName = false)
        {
            string RetVal = "ClassOfServiceDataGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ClassOfServiceDataGUID_CAIRS".
        /// </summary>
        public string FnClassOfServiceDataGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "ClassOfServiceDataGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ClassOfServiceVoiceGUID".
        /// </summary>
        public string FnClassOfServiceVoiceGUID(bool includeTableName = false)
        {
            string RetVal = "ClassOfServiceVoiceGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ClassOfServiceVoiceGUID_CAIRS".
        /// </summary>
        public string FnClassOfServiceVoiceGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "ClassOfServiceVoiceGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ClassOfRestrictionGUID". It is the first of three class-of-restriction names
        /// that mirror the class-of-service trio above.
        /// </summary>
        public string FnClassOfRestrictionGUID(bool includeTableName = false)
        {
            string RetVal = "ClassOfRestrictionGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ClassOfRestrictionGUID_CAIRS".
        /// </summary>
        public string FnClassOfRestrictionGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "ClassOfRestrictionGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ClassOfRestrictionDataGUID".
        /// </summary>
        public string FnClassOfRestrictionDataGUID(bool includeTableName = false)
        {
            string RetVal = "ClassOfRestrictionDataGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ClassOfRestrictionDataGUID_CAIRS".
        /// </summary>
        public string FnClassOfRestrictionDataGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "ClassOfRestrictionDataGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ClassOfRestrictionVoiceGUID".
        /// </summary>
        public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false)
        {
            string RetVal = "ClassOfRestrictionVoiceGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ClassOfRestrictionVoiceGUID_CAIRS".
        /// </summary>
        public string FnClassOfRestrictionVoiceGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "ClassOfRestrictionVoiceGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SwitchSpeedDialGroup1GUID". The group number sits inside the name, before
        /// "GUID", not at the end as in the Misc names.
        /// </summary>
        public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false)
        {
            string RetVal = "SwitchSpeedDialGroup1GUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SwitchSpeedDialGroup1GUID_CAIRS".
        /// </summary>
        public string FnSwitchSpeedDialGroup1GUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "SwitchSpeedDialGroup1GUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SwitchSpeedDialGroup2GUID".
        /// </summary>
        public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false)
        {
            string RetVal = "SwitchSpeedDialGroup2GUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SwitchSpeedDialGroup2GUID_CAIRS".
        /// </summary>
        public string FnSwitchSpeedDialGroup2GUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "SwitchSpeedDialGroup2GUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Customer_Group".
        /// </summary>
        public string FnCustomerGroup(bool includeTableName = false)
        {
            string RetVal = "Customer_Group";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Customer_Group_CAIRS".
        /// </summary>
        public string FnCustomerGroupCAIRS(bool includeTableName = false)
        {
            string RetVal = "Customer_Group_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Customer_SubGroup". It keeps a capital G with no underscore inside "SubGroup",
        /// so it does not follow the fully underscored pattern of its neighbours.
        /// </summary>
        public string FnCustomerSubGroup(bool includeTableName = false)
        {
            string RetVal = "Customer_SubGroup";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Customer_SubGroup_CAIRS".
        /// </summary>
        public string FnCustomerSubGroupCAIRS(bool includeTableName = false)
        {
            string RetVal = "Customer_SubGroup_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "CXGRP", all upper case, or "ConfSetSyncPrimaryKeyApp.CXGRP" when qualified.
        /// </summary>
        public string FnCXGRP(bool includeTableName = false)
        {
            string RetVal = "CXGRP";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "CXGRP_CAIRS".
        /// </summary>
        public string FnCXGRPCAIRS(bool includeTableName = false)
        {
            string RetVal = "CXGRP_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "RAX".
        /// </summary>
        public string FnRAX(bool includeTableName = false)
        {
            string RetVal = "RAX";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "RAX_CAIRS".
        /// </summary>
        public string FnRAXCAIRS(bool includeTableName = false)
        {
            string RetVal = "RAX_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Ring_Type".
        /// </summary>
        public string FnRingType(bool includeTableName = false)
        {
            string RetVal = "Ring_Type";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Ring_Type_CAIRS".
        /// </summary>
        public string FnRingTypeCAIRS(bool includeTableName = false)
        {
            string RetVal = "Ring_Type_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns only the name "Password", or "ConfSetSyncPrimaryKeyApp.Password" when qualified;
        /// no stored value is involved.
        /// </summary>
        public string FnPassword(bool includeTableName = false)
        {
            string RetVal = "Password";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Password_CAIRS".
        /// </summary>
        public string FnPasswordCAIRS(bool includeTableName = false)
        {
            string RetVal = "Password_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Profile".
        /// </summary>
        public string FnProfile(bool includeTableName = false)
        {
            string RetVal = "Profile";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Profile_CAIRS".
        /// </summary>
        public string FnProfileCAIRS(bool includeTableName = false)
        {
            string RetVal = "Profile_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "FeaturePackageGUID".
        /// </summary>
        public string FnFeaturePackageGUID(bool includeTableName = false)
        {
            string RetVal = "FeaturePackageGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "FeaturePackageGUID_CAIRS".
        /// </summary>
        public string FnFeaturePackageGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "FeaturePackageGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ILNATT".
        /// </summary>
        public string FnILNATT(bool includeTableName = false)
        {
            string RetVal = "ILNATT";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "ILNATT_CAIRS".
        /// </summary>
        public string FnILNATTCAIRS(bool includeTableName = false)
        {
            string RetVal = "ILNATT_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Zone", or "ConfSetSyncPrimaryKeyApp.Zone" when qualified.
        /// </summary>
        public string FnZone(bool includeTableName = false)
        {
            string RetVal = "Zone";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Zone_CAIRS".
        /// </summary>
        public string FnZoneCAIRS(bool includeTableName = false)
        {
            string RetVal = "Zone_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Key_Dial_Tone_Feature".
        /// </summary>
        public string FnKeyDialToneFeature(bool includeTableName = false)
        {
            string RetVal = "Key_Dial_Tone_Feature";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Key_Dial_Tone_Feature_CAIRS".
        /// </summary>
        public string FnKeyDialToneFeatureCAIRS(bool includeTableName = false)
        {
            string RetVal = "Key_Dial_Tone_Feature_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "COSNameGUID". It is a separate string from "ClassOfServiceGUID".
        /// </summary>
        public string FnCOSNameGUID(bool includeTableName = false)
        {
            string RetVal = "COSNameGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "COSNameGUID_CAIRS".
        /// </summary>
        public string FnCOSNameGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "COSNameGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "CORNameGUID". It is a separate string from "ClassOfRestrictionGUID".
        /// </summary>
        public string FnCORNameGUID(bool includeTableName = false)
        {
            string RetVal = "CORNameGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "CORNameGUID_CAIRS".
        /// </summary>
        public string FnCORNameGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "CORNameGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Hunt". It differs from "Switch_Hunt_Group", which comes from FnSwitchHuntGroup.
        /// </summary>
        public string FnHunt(bool includeTableName = false)
        {
            string RetVal = "Hunt";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Hunt_CAIRS".
        /// </summary>
        public string FnHuntCAIRS(bool includeTableName = false)
        {
            string RetVal = "Hunt_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Client_Type". It starts a run of SIP_-prefixed names that keep the
        /// upper-case prefix and underscores the method names drop.
        /// </summary>
        public string FnSIPClientType(bool includeTableName = false)
        {
            string RetVal = "SIP_Client_Type";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Client_Type_CAIRS".
        /// </summary>
        public string FnSIPClientTypeCAIRS(bool includeTableName = false)
        {
            string RetVal = "SIP_Client_Type_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_EP_Name". The method name FnSIPEPName runs the parts together, but the text
        /// separates them with underscores.
        /// </summary>
        public string FnSIPEPName(bool includeTableName = false)
        {
            string RetVal = "SIP_EP_Name";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_EP_Name_CAIRS".
        /// </summary>
        public string FnSIPEPNameCAIRS(bool includeTableName = false)
        {
            string RetVal = "SIP_EP_Name_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_VMG_Name".
        /// </summary>
        public string FnSIPVMGName(bool includeTableName = false)
        {
            string RetVal = "SIP_VMG_Name";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_VMG_Name_CAIRS".
        /// </summary>
        public string FnSIPVMGNameCAIRS(bool includeTableName = false)
        {
            string RetVal = "SIP_VMG_Name_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_DN". It is distinct from "SIP_Group_DN".
        /// </summary>
        public string FnSIPDN(bool includeTableName = false)
        {
            string RetVal = "SIP_DN";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_DN_CAIRS".
        /// </summary>
        public string FnSIPDNCAIRS(bool includeTableName = false)
        {
            string RetVal = "SIP_DN_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Time_Zone". It differs from the plain "Zone" name.
        /// </summary>
        public string FnSIPTimeZone(bool includeTableName = false)
        {
            string RetVal = "SIP_Time_Zone";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Time_Zone_CAIRS".
        /// </summary>
        public string FnSIPTimeZoneCAIRS(bool includeTableName = false)
        {
            string RetVal = "SIP_Time_Zone_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Location".
        /// </summary>
        public string FnSIPLocation(bool includeTableName = false)
        {
            string RetVal = "SIP_Location";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Location_CAIRS".
        /// </summary>
        public string FnSIPLocationCAIRS(bool includeTableName = false)
        {
            string RetVal = "SIP_Location_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Package". It differs from "FeaturePackageGUID".
        /// </summary>
        public string FnSIPPackage(bool includeTableName = false)
        {
            string RetVal = "SIP_Package";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Package_CAIRS".
        /// </summary>
        public string FnSIPPackageCAIRS(bool includeTableName = false)
        {
            string RetVal = "SIP_Package_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_URI", or "ConfSetSyncPrimaryKeyApp.SIP_URI" when qualified.
        /// </summary>
        public string FnSIPURI(bool includeTableName = false)
        {
            string RetVal = "SIP_URI";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_URI_CAIRS".
        /// </summary>
        public string FnSIPURICAIRS(bool includeTableName = false)
        {
            string RetVal = "SIP_URI_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Sub_Domain". The text splits "Sub" and "Domain" with an underscore, unlike
        /// the "SubGroup" in Customer_SubGroup.
        /// </summary>
        public string FnSIPSubDomain(bool includeTableName = false)
        {
            string RetVal = "SIP_Sub_Domain";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Sub_Domain_CAIRS".
        /// </summary>
        public string FnSIPSubDomainCAIRS(bool includeTableName = false)
        {
            string RetVal = "SIP_Sub_Domain_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Group_DN".
        /// </summary>
        public string FnSIPGroupDN(bool includeTableName = false)
        {
            string RetVal = "SIP_Group_DN";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Group_DN_CAIRS".
        /// </summary>
        public string FnSIPGroupDNCAIRS(bool includeTableName = false)
        {
            string RetVal = "SIP_Group_DN_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Group_Type", the last of the SIP_-prefixed names.
        /// </summary>
        public string FnSIPGroupType(bool includeTableName = false)
        {
            string RetVal = "SIP_Group_Type";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "SIP_Group_Type_CAIRS".
        /// </summary>
        public string FnSIPGroupTypeCAIRS(bool includeTableName = false)
        {
            string RetVal = "SIP_Group_Type_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "CICM_User".
        /// </summary>
        public string FnCICMUser(bool includeTableName = false)
        {
            string RetVal = "CICM_User";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "CICM_User_CAIRS".
        /// </summary>
        public string FnCICMUserCAIRS(bool includeTableName = false)
        {
            string RetVal = "CICM_User_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Enterprise", or "ConfSetSyncPrimaryKeyApp.Enterprise" when qualified.
        /// </summary>
        public string FnEnterprise(bool includeTableName = false)
        {
            string RetVal = "Enterprise";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Enterprise_CAIRS".
        /// </summary>
        public string FnEnterpriseCAIRS(bool includeTableName = false)
        {
            string RetVal = "Enterprise_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "LineClassCodeGUID".
        /// </summary>
        public string FnLineClassCodeGUID(bool includeTableName = false)
        {
            string RetVal = "LineClassCodeGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "LineClassCodeGUID_CAIRS".
        /// </summary>
        public string FnLineClassCodeGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "LineClassCodeGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "DataLineClassCodeGUID", which is "LineClassCodeGUID" with "Data" in front. The
        /// two are different strings.
        /// </summary>
        public string FnDataLineClassCodeGUID(bool includeTableName = false)
        {
            string RetVal = "DataLineClassCodeGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "DataLineClassCodeGUID_CAIRS".
        /// </summary>
        public string FnDataLineClassCodeGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "DataLineClassCodeGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Switch_Hunt_Group".
        /// </summary>
        public string FnSwitchHuntGroup(bool includeTableName = false)
        {
            string RetVal = "Switch_Hunt_Group";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Switch_Hunt_Group_CAIRS".
        /// </summary>
        public string FnSwitchHuntGroupCAIRS(bool includeTableName = false)
        {
            string RetVal = "Switch_Hunt_Group_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "LHK". It starts a run of short upper-case names (LHK, FDN, DES, LNRS, LPK, RCO,
        /// AST, IAPG) that are returned exactly as written.
        /// </summary>
        public string FnLHK(bool includeTableName = false)
        {
            string RetVal = "LHK";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "LHK_CAIRS".
        /// </summary>
        public string FnLHKCAIRS(bool includeTableName = false)
        {
            string RetVal = "LHK_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "FDN".
        /// </summary>
        public string FnFDN(bool includeTableName = false)
        {
            string RetVal = "FDN";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "FDN_CAIRS".
        /// </summary>
        public string FnFDNCAIRS(bool includeTableName = false)
        {
            string RetVal = "FDN_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "DES", or "ConfSetSyncPrimaryKeyApp.DES" when qualified.
        /// </summary>
        public string FnDES(bool includeTableName = false)
        {
            string RetVal = "DES";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "DES_CAIRS".
        /// </summary>
        public string FnDESCAIRS(bool includeTableName = false)
        {
            string RetVal = "DES_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "LNRS".
        /// </summary>
        public string FnLNRS(bool includeTableName = false)
        {
            string RetVal = "LNRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "LNRS_CAIRS".
        /// </summary>
        public string FnLNRSCAIRS(bool includeTableName = false)
        {
            string RetVal = "LNRS_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "LPK".
        /// </summary>
        public string FnLPK(bool includeTableName = false)
        {
            string RetVal = "LPK";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "LPK_CAIRS".
        /// </summary>
        public string FnLPKCAIRS(bool includeTableName = false)
        {
            string RetVal = "LPK_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "RCO".
        /// </summary>
        public string FnRCO(bool includeTableName = false)
        {
            string RetVal = "RCO";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "RCO_CAIRS".
        /// </summary>
        public string FnRCOCAIRS(bool includeTableName = false)
        {
            string RetVal = "RCO_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "AST".
        /// </summary>
        public string FnAST(bool includeTableName = false)
        {
            string RetVal = "AST";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "AST_CAIRS".
        /// </summary>
        public string FnASTCAIRS(bool includeTableName = false)
        {
            string RetVal = "AST_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "IAPG".
        /// </summary>
        public string FnIAPG(bool includeTableName = false)
        {
            string RetVal = "IAPG";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "IAPG_CAIRS".
        /// </summary>
        public string FnIAPGCAIRS(bool includeTableName = false)
        {
            string RetVal = "IAPG_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "VoiceMail" as one word with no underscore.
        /// </summary>
        public string FnVoiceMail(bool includeTableName = false)
        {
            string RetVal = "VoiceMail";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "VoiceMail_CAIRS".
        /// </summary>
        public string FnVoiceMailCAIRS(bool includeTableName = false)
        {
            string RetVal = "VoiceMail_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "CallPickUpGroupMemberGUID". It differs from "CallPickUpGroupGUID" only by
        /// "Member", so the two are easy to confuse.
        /// </summary>
        public string FnCallPickUpGroupMemberGUID(bool includeTableName = false)
        {
            string RetVal = "CallPickUpGroupMemberGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "CallPickUpGroupMemberGUID_CAIRS".
        /// </summary>
        public string FnCallPickUpGroupMemberGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "CallPickUpGroupMemberGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "CallPickUpGroupGUID".
        /// </summary>
        public string FnCallPickUpGroupGUID(bool includeTableName = false)
        {
            string RetVal = "CallPickUpGroupGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "CallPickUpGroupGUID_CAIRS".
        /// </summary>
        public string FnCallPickUpGroupGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "CallPickUpGroupGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "CPU_Options". The method name FnCPUOptions has no underscore, but the text has
        /// one.
        /// </summary>
        public string FnCPUOptions(bool includeTableName = false)
        {
            string RetVal = "CPU_Options";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "CPU_Options_CAIRS".
        /// </summary>
        public string FnCPUOptionsCAIRS(bool includeTableName = false)
        {
            string RetVal = "CPU_Options_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "IntercomGroupMemberGUID". Like the call-pickup pair, it differs from the group
        /// name only by "Member".
        /// </summary>
        public string FnIntercomGroupMemberGUID(bool includeTableName = false)
        {
            string RetVal = "IntercomGroupMemberGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "IntercomGroupMemberGUID_CAIRS".
        /// </summary>
        public string FnIntercomGroupMemberGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "IntercomGroupMemberGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "IntercomGroupGUID".
        /// </summary>
        public string FnIntercomGroupGUID(bool includeTableName = false)
        {
            string RetVal = "IntercomGroupGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "IntercomGroupGUID_CAIRS".
        /// </summary>
        public string FnIntercomGroupGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "IntercomGroupGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Intercom_Address". It uses underscores, unlike the two intercom GUID names
        /// before it.
        /// </summary>
        public string FnIntercomAddress(bool includeTableName = false)
        {
            string RetVal = "Intercom_Address";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Intercom_Address_CAIRS".
        /// </summary>
        public string FnIntercomAddressCAIRS(bool includeTableName = false)
        {
            string RetVal = "Intercom_Address_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "AcdGroupGUID", with "Acd" in mixed case, passed through as written.
        /// </summary>
        public string FnAcdGroupGUID(bool includeTableName = false)
        {
            string RetVal = "AcdGroupGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "AcdGroupGUID_CAIRS".
        /// </summary>
        public string FnAcdGroupGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "AcdGroupGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Options". It differs from "CPU_Options".
        /// </summary>
        public string FnOptions(bool includeTableName = false)
        {
            string RetVal = "Options";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Options_CAIRS".
        /// </summary>
        public string FnOptionsCAIRS(bool includeTableName = false)
        {
            string RetVal = "Options_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "LCC".
        /// </summary>
        public string FnLCC(bool includeTableName = false)
        {
            string RetVal = "LCC";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "LCC_CAIRS".
        /// </summary>
        public string FnLCCCAIRS(bool includeTableName = false)
        {
            string RetVal = "LCC_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Expansion_Module".
        /// </summary>
        public string FnExpansionModule(bool includeTableName = false)
        {
            string RetVal = "Expansion_Module";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Expansion_Module_CAIRS".
        /// </summary>
        public string FnExpansionModuleCAIRS(bool includeTableName = false)
        {
            string RetVal = "Expansion_Module_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Expansion_Module_Count", which is "Expansion_Module" plus "_Count"; the two are
        /// separate names.
        /// </summary>
        public string FnExpansionModuleCount(bool includeTableName = false)
        {
            string RetVal = "Expansion_Module_Count";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Expansion_Module_Count_CAIRS". Here the _CAIRS suffix follows "_Count", not
        /// "Expansion_Module".
        /// </summary>
        public string FnExpansionModuleCountCAIRS(bool includeTableName = false)
        {
            string RetVal = "Expansion_Module_Count_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "BuildingGUID", or "ConfSetSyncPrimaryKeyApp.BuildingGUID" when qualified.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string RetVal = "BuildingGUID";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "BuildingGUID_CAIRS".
        /// </summary>
        public string FnBuildingGUIDCAIRS(bool includeTableName = false)
        {
            string RetVal = "BuildingGUID_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Floor".
        /// </summary>
        public string FnFloor(bool includeTableName = false)
        {
            string RetVal = "Floor";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Floor_CAIRS".
        /// </summary>
        public string FnFloorCAIRS(bool includeTableName = false)
        {
            string RetVal = "Floor_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Room".
        /// </summary>
        public string FnRoom(bool includeTableName = false)
        {
            string RetVal = "Room";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Room_CAIRS".
        /// </summary>
        public string FnRoomCAIRS(bool includeTableName = false)
        {
            string RetVal = "Room_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Jack".
        /// </summary>
        public string FnJack(bool includeTableName = false)
        {
            string RetVal = "Jack";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Jack_CAIRS".
        /// </summary>
        public string FnJackCAIRS(bool includeTableName = false)
        {
            string RetVal = "Jack_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Connectivity_Misc_1". It is the first of only three Connectivity_Misc names,
        /// unlike the twenty Set_Misc and ten Directory_Misc names.
        /// </summary>
        public string FnConnectivityMisc1(bool includeTableName = false)
        {
            string RetVal = "Connectivity_Misc_1";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Connectivity_Misc_1_CAIRS".
        /// </summary>
        public string FnConnectivityMisc1CAIRS(bool includeTableName = false)
        {
            string RetVal = "Connectivity_Misc_1_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Connectivity_Misc_2".
        /// </summary>
        public string FnConnectivityMisc2(bool includeTableName = false)
        {
            string RetVal = "Connectivity_Misc_2";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Connectivity_Misc_2_CAIRS".
        /// </summary>
        public string FnConnectivityMisc2CAIRS(bool includeTableName = false)
        {
            string RetVal = "Connectivity_Misc_2_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Connectivity_Misc_3", the last of that run.
        /// </summary>
        public string FnConnectivityMisc3(bool includeTableName = false)
        {
            string RetVal = "Connectivity_Misc_3";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Connectivity_Misc_3_CAIRS".
        /// </summary>
        public string FnConnectivityMisc3CAIRS(bool includeTableName = false)
        {
            string RetVal = "Connectivity_Misc_3_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "BFTN".
        /// </summary>
        public string FnBFTN(bool includeTableName = false)
        {
            string RetVal = "BFTN";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "BFTN_CAIRS".
        /// </summary>
        public string FnBFTNCAIRS(bool includeTableName = false)
        {
            string RetVal = "BFTN_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Channel". It differs from "Button_Channel".
        /// </summary>
        public string FnChannel(bool includeTableName = false)
        {
            string RetVal = "Channel";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "Channel_CAIRS".
        /// </summary>
        public string FnChannelCAIRS(bool includeTableName = false)
        {
            string RetVal = "Channel_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Returns "PrimaryExtension" with no underscore, or
        /// "ConfSetSyncPrimaryKeyApp.PrimaryExtension" when qualified.
        /// </summary>
        public string FnPrimaryExtension(bool includeTableName = false)
        {
            string RetVal = "PrimaryExtension";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
        /// <summary>
        /// Last method in the class. It returns "PrimaryExtension_CAIRS", so with includeTableName
        /// true the result is "ConfSetSyncPrimaryKeyApp.PrimaryExtension_CAIRS".
        /// </summary>
        public string FnPrimaryExtensionCAIRS(bool includeTableName = false)
        {
            string RetVal = "PrimaryExtension_CAIRS";
            if (includeTableName) RetVal = "ConfSetSyncPrimaryKeyApp." + RetVal;
            return RetVal;
        }
    }
}
