/*
 * Maps accessor methods to fixed column-name strings for the object named
 * ConfSetSyncOtherPrimaryApp, so callers get identifiers from one place instead of typing
 * literals. TableOrViewName returns the bare object name. Each Fn method returns one column name,
 * or, when its includeTableName flag is true, that name with the object name and a dot in front.
 * The class has no fields or shared state, so calls can be made on any instance in any order and
 * always give the same text for the same argument. From FnSetMainGUID onward the columns come in
 * pairs: a base name and the same name with a _CAIRS suffix.
 */
namespace Unique.DTO.View.ConfSetSyncOtherPrimaryApp
{
    /// <summary>
    /// Has no fields and no constructor logic, so a new instance and a reused one behave the same.
    /// Every member depends only on its single optional bool argument, and no call changes what a
    /// later call returns.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Gives the same text that every Fn method writes out as its qualifier prefix, without the
        /// trailing dot. The prefix literals are typed separately and are not built from this
        /// method, so renaming the object means changing this return value and every prefix literal
        /// together. Otherwise bare and qualified names would disagree.
        /// </summary>
        public string TableOrViewName()
        {
            return "ConfSetSyncOtherPrimaryApp";
        }

        /// <summary>
        /// Worked trace: FnGUID() and FnGUID(false) both return "GUID", and FnGUID(true) returns
        /// "ConfSetSyncOtherPrimaryApp.GUID". Every Fn method below has the same two-branch shape,
        /// so this trace holds for each of them with only the column literal changed.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // The bare column name is the starting value. When the flag is false it is returned as
            // it is, so the caller gets the literal itself with nothing added.
            string value = "GUID";
            // Qualifying is a plain prefix: no quoting, brackets or escaping are added, so the
            // text comes out exactly as written. A caller that needs delimited identifiers must
            // add the delimiters itself, around both parts.
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            // There is a single exit for both forms. The result is never null or empty, because
            // both branches start from a non-empty literal and concatenation only makes it longer.
            return value;
        }

        /// <summary>
        /// Returns "SyncProjectGUID", or "ConfSetSyncOtherPrimaryApp.SyncProjectGUID" when the flag
        /// is set. Like GUID above, this column has no _CAIRS twin, so no FnSyncProjectGUIDCAIRS
        /// method exists to pair with it.
        /// </summary>
        public string FnSyncProjectGUID(bool includeTableName = false)
        {
            string value = "SyncProjectGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// The method name drops the underscore that the column keeps: FnProcessingState yields
        /// "Processing_State". Column text cannot be rebuilt from method names by joining words, so
        /// the literal inside each method is what callers actually receive.
        /// </summary>
        public string FnProcessingState(bool includeTableName = false)
        {
            string value = "Processing_State";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Record_State", or "ConfSetSyncOtherPrimaryApp.Record_State" when qualified. It
        /// is separate from Processing_State above. Both accessors have the same signature, so
        /// swapping one for the other still compiles but names the other column.
        /// </summary>
        public string FnRecordState(bool includeTableName = false)
        {
            string value = "Record_State";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Status" or "ConfSetSyncOtherPrimaryApp.Status". It is the last of the five
        /// unpaired leading columns (GUID, SyncProjectGUID, Processing_State, Record_State,
        /// Status). None of these has a _CAIRS counterpart.
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            string value = "Status";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }
    
        /// <summary>
        /// Opens the paired section. This method returns "SetMainGUID" and the next returns
        /// "SetMainGUID_CAIRS". Method names add CAIRS with no underscore, while the column literal
        /// puts one in, so FnXCAIRS maps to X_CAIRS in the text.
        /// </summary>
        public string FnSetMainGUID(bool includeTableName = false)
        {
            string value = "SetMainGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Differs from its base only by the _CAIRS suffix. With the flag set it becomes
        /// "ConfSetSyncOtherPrimaryApp.SetMainGUID_CAIRS": the prefix goes in front and the suffix
        /// stays at the end, so qualifying never moves the suffix.
        /// </summary>
        public string FnSetMainGUIDCAIRS(bool includeTableName = false)
        {
            string value = "SetMainGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SiteGUID" (8 characters). Qualifying adds the 26-character object name plus a
        /// dot, so "ConfSetSyncOtherPrimaryApp.SiteGUID" is 35 characters. Every qualified name is
        /// 27 characters longer than its bare form in the same way.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string value = "SiteGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// The twin "SiteGUID_CAIRS" is 14 characters, 6 more than the base because "_CAIRS" is six
        /// characters. Its qualified form is therefore 41 characters.
        /// </summary>
        public string FnSiteGUIDCAIRS(bool includeTableName = false)
        {
            string value = "SiteGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// The method name has no underscores but the column does: FnSetDeviceIdentifier gives
        /// "Set_Device_Identifier". Its twin below gives "Set_Device_Identifier_CAIRS", adding the
        /// suffix after the last word.
        /// </summary>
        public string FnSetDeviceIdentifier(bool includeTableName = false)
        {
            string value = "Set_Device_Identifier";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// With the flag set this returns "ConfSetSyncOtherPrimaryApp.Set_Device_Identifier_CAIRS".
        /// The only dot is the one that joins the object name and the column, so splitting on the
        /// first dot recovers both parts.
        /// </summary>
        public string FnSetDeviceIdentifierCAIRS(bool includeTableName = false)
        {
            string value = "Set_Device_Identifier_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SwitchGUID", or "ConfSetSyncOtherPrimaryApp.SwitchGUID" when qualified. It is a
        /// separate column from Set_Name_In_Switch and Switch_Hunt_Group further down, even though
        /// all three contain the word Switch.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string value = "SwitchGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSwitchGUIDCAIRS(bool includeTableName = false)
        {
            string value = "SwitchGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "OrganizationGUID". Its twin appends "_CAIRS" to give "OrganizationGUID_CAIRS".
        /// Both keep the all-capital GUID ending used by most identifier columns in this class.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string value = "OrganizationGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnOrganizationGUIDCAIRS(bool includeTableName = false)
        {
            string value = "OrganizationGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SubscriberGUID", or "ConfSetSyncOtherPrimaryApp.SubscriberGUID" with the flag.
        /// Its _CAIRS twin follows the same pattern.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string value = "SubscriberGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSubscriberGUIDCAIRS(bool includeTableName = false)
        {
            string value = "SubscriberGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Casing is kept exactly: the column is "TCOGuid" with a lower-case "uid", unlike the
        /// GUID-ending names around it. A caller that compares names case-sensitively must use this
        /// exact text, and its twin is "TCOGuid_CAIRS".
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            string value = "TCOGuid";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnTCOGuidCAIRS(bool includeTableName = false)
        {
            string value = "TCOGuid_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SetTemplateGUID". It differs from SetTypeGUID below only in its middle word,
        /// and both accessors take the same argument, so choosing the wrong one is not caught at
        /// compile time.
        /// </summary>
        public string FnSetTemplateGUID(bool includeTableName = false)
        {
            string value = "SetTemplateGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetTemplateGUIDCAIRS(bool includeTableName = false)
        {
            string value = "SetTemplateGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SetTypeGUID", or "ConfSetSyncOtherPrimaryApp.SetTypeGUID" when qualified. Its
        /// twin is "SetTypeGUID_CAIRS".
        /// </summary>
        public string FnSetTypeGUID(bool includeTableName = false)
        {
            string value = "SetTypeGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetTypeGUIDCAIRS(bool includeTableName = false)
        {
            string value = "SetTypeGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "PortGUID". This and PortDescription below are two different columns that share
        /// the Port prefix, each with its own _CAIRS twin.
        /// </summary>
        public string FnPortGUID(bool includeTableName = false)
        {
            string value = "PortGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnPortGUIDCAIRS(bool includeTableName = false)
        {
            string value = "PortGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "PortDescription". It is one of the few names in this stretch without a GUID
        /// ending, and there is no underscore between Port and Description, unlike the underscored
        /// names such as IP_Address.
        /// </summary>
        public string FnPortDescription(bool includeTableName = false)
        {
            string value = "PortDescription";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnPortDescriptionCAIRS(bool includeTableName = false)
        {
            string value = "PortDescription_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "FeatureKeyMapGUID", or "ConfSetSyncOtherPrimaryApp.FeatureKeyMapGUID" with the
        /// flag. It is a separate column from FeaturePackageGUID further down.
        /// </summary>
        public string FnFeatureKeyMapGUID(bool includeTableName = false)
        {
            string value = "FeatureKeyMapGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnFeatureKeyMapGUIDCAIRS(bool includeTableName = false)
        {
            string value = "FeatureKeyMapGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Trouble_Restoration_Priority". It is a separate column from "Trouble_Priority"
        /// further down, and the two differ only by the middle word.
        /// </summary>
        public string FnTroubleRestorationPriority(bool includeTableName = false)
        {
            string value = "Trouble_Restoration_Priority";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnTroubleRestorationPriorityCAIRS(bool includeTableName = false)
        {
            string value = "Trouble_Restoration_Priority_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "IP_Address". The method name FnIPAddress drops the underscore, so the column
        /// text has one more character than the part of the method name after Fn.
        /// </summary>
        public string FnIPAddress(bool includeTableName = false)
        {
            string value = "IP_Address";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnIPAddressCAIRS(bool includeTableName = false)
        {
            string value = "IP_Address_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "MAC_Address". Its twin is "MAC_Address_CAIRS", and qualified it reads
        /// "ConfSetSyncOtherPrimaryApp.MAC_Address_CAIRS".
        /// </summary>
        public string FnMACAddress(bool includeTableName = false)
        {
            string value = "MAC_Address";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnMACAddressCAIRS(bool includeTableName = false)
        {
            string value = "MAC_Address_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Starts a numbered run from Set_Misc_1 to Set_Misc_20, each with its twin. The number
        /// comes after an underscore, so FnSetMisc1 yields "Set_Misc_1" and FnSetMisc1CAIRS yields
        /// "Set_Misc_1_CAIRS".
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false)
        {
            string value = "Set_Misc_1";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// The twin puts the suffix after the number: "Set_Misc_1_CAIRS", not "Set_Misc_CAIRS_1".
        /// The same order holds for every numbered twin in the class.
        /// </summary>
        public string FnSetMisc1CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_1_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Set_Misc_2". In the numbered run each method is written out separately; none is
        /// built from a loop or an index.
        /// </summary>
        public string FnSetMisc2(bool includeTableName = false)
        {
            string value = "Set_Misc_2";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc2CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_2_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc3(bool includeTableName = false)
        {
            string value = "Set_Misc_3";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc3CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_3_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc4(bool includeTableName = false)
        {
            string value = "Set_Misc_4";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc4CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_4_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc5(bool includeTableName = false)
        {
            string value = "Set_Misc_5";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc5CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_5_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Set_Misc_6", or "ConfSetSyncOtherPrimaryApp.Set_Misc_6" when qualified.
        /// </summary>
        public string FnSetMisc6(bool includeTableName = false)
        {
            string value = "Set_Misc_6";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc6CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_6_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc7(bool includeTableName = false)
        {
            string value = "Set_Misc_7";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc7CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_7_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc8(bool includeTableName = false)
        {
            string value = "Set_Misc_8";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc8CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_8_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc9(bool includeTableName = false)
        {
            string value = "Set_Misc_9";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc9CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_9_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// The first two-digit entry: FnSetMisc10 gives "Set_Misc_10" with no zero padding. Sorting
        /// these names as plain text therefore puts "Set_Misc_10" before "Set_Misc_2".
        /// </summary>
        public string FnSetMisc10(bool includeTableName = false)
        {
            string value = "Set_Misc_10";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Set_Misc_10_CAIRS". The suffix still follows the full two-digit number, so the
        /// result is 17 characters long bare and 44 qualified.
        /// </summary>
        public string FnSetMisc10CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_10_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc11(bool includeTableName = false)
        {
            string value = "Set_Misc_11";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc11CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_11_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc12(bool includeTableName = false)
        {
            string value = "Set_Misc_12";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc12CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_12_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc13(bool includeTableName = false)
        {
            string value = "Set_Misc_13";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc13CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_13_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc14(bool includeTableName = false)
        {
            string value = "Set_Misc_14";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc14CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_14_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Set_Misc_15", or "ConfSetSyncOtherPrimaryApp.Set_Misc_15" with the flag.
        /// </summary>
        public string FnSetMisc15(bool includeTableName = false)
        {
            string value = "Set_Misc_15";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc15CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_15_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc16(bool includeTableName = false)
        {
            string value = "Set_Misc_16";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc16CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_16_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc17(bool includeTableName = false)
        {
            string value = "Set_Misc_17";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc17CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_17_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc18(bool includeTableName = false)
        {
            string value = "Set_Misc_18";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc18CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_18_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc19(bool includeTableName = false)
        {
            string value = "Set_Misc_19";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc19CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_19_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// The last of the Set_Misc run: "Set_Misc_20". No Set_Misc_21 accessor follows, so the run
        /// has twenty numbered names plus their twenty _CAIRS twins.
        /// </summary>
        public string FnSetMisc20(bool includeTableName = false)
        {
            string value = "Set_Misc_20";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetMisc20CAIRS(bool includeTableName = false)
        {
            string value = "Set_Misc_20_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Set_Name_In_Switch". The method name FnSetNameInSwitch squeezes out three
        /// underscores that the column keeps.
        /// </summary>
        public string FnSetNameInSwitch(bool includeTableName = false)
        {
            string value = "Set_Name_In_Switch";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetNameInSwitchCAIRS(bool includeTableName = false)
        {
            string value = "Set_Name_In_Switch_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Hybrid_Digital". Its twin is "Hybrid_Digital_CAIRS". Qualified, the twin reads
        /// "ConfSetSyncOtherPrimaryApp.Hybrid_Digital_CAIRS", which is 47 characters.
        /// </summary>
        public string FnHybridDigital(bool includeTableName = false)
        {
            string value = "Hybrid_Digital";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnHybridDigitalCAIRS(bool includeTableName = false)
        {
            string value = "Hybrid_Digital_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Primary_Number_Button". It is a separate column from PrimaryExtension at the
        /// end of the class, even though both start with Primary.
        /// </summary>
        public string FnPrimaryNumberButton(bool includeTableName = false)
        {
            string value = "Primary_Number_Button";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnPrimaryNumberButtonCAIRS(bool includeTableName = false)
        {
            string value = "Primary_Number_Button_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Coverage_Path_1". Coverage paths are numbered like the Misc runs, with the
        /// digit after an underscore, but there are only two of them (1 and 2).
        /// </summary>
        public string FnCoveragePath1(bool includeTableName = false)
        {
            string value = "Coverage_Path_1";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnCoveragePath1CAIRS(bool includeTableName = false)
        {
            string value = "Coverage_Path_1_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Coverage_Path_2", or "ConfSetSyncOtherPrimaryApp.Coverage_Path_2" when
        /// qualified.
        /// </summary>
        public string FnCoveragePath2(bool includeTableName = false)
        {
            string value = "Coverage_Path_2";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnCoveragePath2CAIRS(bool includeTableName = false)
        {
            string value = "Coverage_Path_2_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "EmergencyResponseLocationGUID", which is 29 characters. Qualified it becomes 56
        /// characters. The twin "EmergencyResponseLocationGUID_CAIRS" is 35 characters bare and 62
        /// qualified.
        /// </summary>
        public string FnEmergencyResponseLocationGUID(bool includeTableName = false)
        {
            string value = "EmergencyResponseLocationGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnEmergencyResponseLocationGUIDCAIRS(bool includeTableName = false)
        {
            string value = "EmergencyResponseLocationGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SetButtonGUID". It is a separate column from Button_Number, Button_Type and
        /// Button_Channel below, which use underscores where this one does not.
        /// </summary>
        public string FnSetButtonGUID(bool includeTableName = false)
        {
            string value = "SetButtonGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSetButtonGUIDCAIRS(bool includeTableName = false)
        {
            string value = "SetButtonGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SetGUID". This is a different column from the plain "GUID" at the top and from
        /// "SetMainGUID", and all three end in GUID, so the prefix is the only thing that tells
        /// them apart.
        /// </summary>
        public string FnSetGUID(bool includeTableName = false)
        {
            string value = "SetGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SetGUID_CAIRS". The leading GUID column has no twin, so "GUID_CAIRS" is not
        /// produced anywhere in this class, and only this name and SetMainGUID_CAIRS are close to
        /// it.
        /// </summary>
        public string FnSetGUIDCAIRS(bool includeTableName = false)
        {
            string value = "SetGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Button_Number", or "ConfSetSyncOtherPrimaryApp.Button_Number" when qualified,
        /// with twin "Button_Number_CAIRS".
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false)
        {
            string value = "Button_Number";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnButtonNumberCAIRS(bool includeTableName = false)
        {
            string value = "Button_Number_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Button_Type". It follows the same Button_ pattern as Button_Number and
        /// Button_Channel, each with its own twin.
        /// </summary>
        public string FnButtonType(bool includeTableName = false)
        {
            string value = "Button_Type";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnButtonTypeCAIRS(bool includeTableName = false)
        {
            string value = "Button_Type_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Button_Channel". It is separate from the plain "Channel" column near the end of
        /// the class, and the two differ only by the Button_ prefix.
        /// </summary>
        public string FnButtonChannel(bool includeTableName = false)
        {
            string value = "Button_Channel";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnButtonChannelCAIRS(bool includeTableName = false)
        {
            string value = "Button_Channel_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "DirectoryLineGUID". Nearby DirLinePropsGUID, and later
        /// DirectoryLinePropertiesGUID, are different columns with similar words, so the exact
        /// literal decides which one a caller gets.
        /// </summary>
        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            string value = "DirectoryLineGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryLineGUIDCAIRS(bool includeTableName = false)
        {
            string value = "DirectoryLineGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "NumberPlanListingGUID", or "ConfSetSyncOtherPrimaryApp.NumberPlanListingGUID"
        /// with the flag.
        /// </summary>
        public string FnNumberPlanListingGUID(bool includeTableName = false)
        {
            string value = "NumberPlanListingGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnNumberPlanListingGUIDCAIRS(bool includeTableName = false)
        {
            string value = "NumberPlanListingGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "PrimaryDirectoryLineListingGUID", which is 31 characters. The twin is 37
        /// characters, and qualified the twin reaches 64 characters.
        /// </summary>
        public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false)
        {
            string value = "PrimaryDirectoryLineListingGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnPrimaryDirectoryLineListingGUIDCAIRS(bool includeTableName = false)
        {
            string value = "PrimaryDirectoryLineListingGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns the short form "DirLinePropsGUID". The long form "DirectoryLinePropertiesGUID"
        /// further down is a different column, so neither accessor can stand in for the other.
        /// </summary>
        public string FnDirLinePropsGUID(bool includeTableName = false)
        {
            string value = "DirLinePropsGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirLinePropsGUIDCAIRS(bool includeTableName = false)
        {
            string value = "DirLinePropsGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Trouble_Priority". It is shorter than, and separate from,
        /// "Trouble_Restoration_Priority" above.
        /// </summary>
        public string FnTroublePriority(bool includeTableName = false)
        {
            string value = "Trouble_Priority";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnTroublePriorityCAIRS(bool includeTableName = false)
        {
            string value = "Trouble_Priority_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns only the column name "Yearly_Audit_Date", not any value. The same holds for
        /// every accessor here: none of them reads or formats data.
        /// </summary>
        public string FnYearlyAuditDate(bool includeTableName = false)
        {
            string value = "Yearly_Audit_Date";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnYearlyAuditDateCAIRS(bool includeTableName = false)
        {
            string value = "Yearly_Audit_Date_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Install_Date", or "ConfSetSyncOtherPrimaryApp.Install_Date" with the flag, and
        /// its twin is "Install_Date_CAIRS".
        /// </summary>
        public string FnInstallDate(bool includeTableName = false)
        {
            string value = "Install_Date";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnInstallDateCAIRS(bool includeTableName = false)
        {
            string value = "Install_Date_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Personnel", a single-word name, so the method name after Fn and the column text
        /// are identical.
        /// </summary>
        public string FnPersonnel(bool includeTableName = false)
        {
            string value = "Personnel";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnPersonnelCAIRS(bool includeTableName = false)
        {
            string value = "Personnel_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Job_Description". Its twin below appends the suffix: "Job_Description_CAIRS".
        /// </summary>
        public string FnJobDescription(bool includeTableName = false)
        {
            string value = "Job_Description";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnJobDescriptionCAIRS(bool includeTableName = false)
        {
            string value = "Job_Description_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Office_Symbol", or "ConfSetSyncOtherPrimaryApp.Office_Symbol" when qualified.
        /// </summary>
        public string FnOfficeSymbol(bool includeTableName = false)
        {
            string value = "Office_Symbol";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnOfficeSymbolCAIRS(bool includeTableName = false)
        {
            string value = "Office_Symbol_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Contact_Phone_Number". It is one of several multi-word names whose underscores
        /// are absent from the method name FnContactPhoneNumber.
        /// </summary>
        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            string value = "Contact_Phone_Number";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnContactPhoneNumberCAIRS(bool includeTableName = false)
        {
            string value = "Contact_Phone_Number_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Key_Word" with an underscore between the two words, so a caller typing
        /// "KeyWord" by hand would not match the text this gives.
        /// </summary>
        public string FnKeyWord(bool includeTableName = false)
        {
            string value = "Key_Word";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnKeyWordCAIRS(bool includeTableName = false)
        {
            string value = "Key_Word_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Starts three display-name columns: Public_Display_Name, Private_Display_Name and
        /// Long_Display_Name. Each has its own twin, and they differ only in the first word.
        /// </summary>
        public string FnPublicDisplayName(bool includeTableName = false)
        {
            string value = "Public_Display_Name";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnPublicDisplayNameCAIRS(bool includeTableName = false)
        {
            string value = "Public_Display_Name_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Private_Display_Name", or "ConfSetSyncOtherPrimaryApp.Private_Display_Name"
        /// with the flag.
        /// </summary>
        public string FnPrivateDisplayName(bool includeTableName = false)
        {
            string value = "Private_Display_Name";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnPrivateDisplayNameCAIRS(bool includeTableName = false)
        {
            string value = "Private_Display_Name_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Long_Display_Name". Its twin is "Long_Display_Name_CAIRS".
        /// </summary>
        public string FnLongDisplayName(bool includeTableName = false)
        {
            string value = "Long_Display_Name";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnLongDisplayNameCAIRS(bool includeTableName = false)
        {
            string value = "Long_Display_Name_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Publishing", a single-word column paired with "Publishing_CAIRS".
        /// </summary>
        public string FnPublishing(bool includeTableName = false)
        {
            string value = "Publishing";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnPublishingCAIRS(bool includeTableName = false)
        {
            string value = "Publishing_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Alt_Number". The abbreviation is kept as written, and the method name is
        /// FnAltNumber.
        /// </summary>
        public string FnAltNumber(bool includeTableName = false)
        {
            string value = "Alt_Number";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnAltNumberCAIRS(bool includeTableName = false)
        {
            string value = "Alt_Number_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Starts the Directory_Misc run, which has ten numbered columns instead of the twenty in
        /// Set_Misc. FnDirectoryMisc1 gives "Directory_Misc_1", and its twin gives
        /// "Directory_Misc_1_CAIRS".
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false)
        {
            string value = "Directory_Misc_1";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc1CAIRS(bool includeTableName = false)
        {
            string value = "Directory_Misc_1_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc2(bool includeTableName = false)
        {
            string value = "Directory_Misc_2";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc2CAIRS(bool includeTableName = false)
        {
            string value = "Directory_Misc_2_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc3(bool includeTableName = false)
        {
            string value = "Directory_Misc_3";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc3CAIRS(bool includeTableName = false)
        {
            string value = "Directory_Misc_3_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc4(bool includeTableName = false)
        {
            string value = "Directory_Misc_4";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc4CAIRS(bool includeTableName = false)
        {
            string value = "Directory_Misc_4_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Directory_Misc_5", or "ConfSetSyncOtherPrimaryApp.Directory_Misc_5" when
        /// qualified.
        /// </summary>
        public string FnDirectoryMisc5(bool includeTableName = false)
        {
            string value = "Directory_Misc_5";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc5CAIRS(bool includeTableName = false)
        {
            string value = "Directory_Misc_5_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc6(bool includeTableName = false)
        {
            string value = "Directory_Misc_6";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc6CAIRS(bool includeTableName = false)
        {
            string value = "Directory_Misc_6_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc7(bool includeTableName = false)
        {
            string value = "Directory_Misc_7";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc7CAIRS(bool includeTableName = false)
        {
            string value = "Directory_Misc_7_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc8(bool includeTableName = false)
        {
            string value = "Directory_Misc_8";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc8CAIRS(bool includeTableName = false)
        {
            string value = "Directory_Misc_8_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc9(bool includeTableName = false)
        {
            string value = "Directory_Misc_9";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc9CAIRS(bool includeTableName = false)
        {
            string value = "Directory_Misc_9_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// The last Directory_Misc entry: "Directory_Misc_10", unpadded like Set_Misc_10, so it
        /// sorts as text before "Directory_Misc_2".
        /// </summary>
        public string FnDirectoryMisc10(bool includeTableName = false)
        {
            string value = "Directory_Misc_10";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryMisc10CAIRS(bool includeTableName = false)
        {
            string value = "Directory_Misc_10_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Call_Appearance_Number", or "ConfSetSyncOtherPrimaryApp.Call_Appearance_Number"
        /// with the flag.
        /// </summary>
        public string FnCallAppearanceNumber(bool includeTableName = false)
        {
            string value = "Call_Appearance_Number";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnCallAppearanceNumberCAIRS(bool includeTableName = false)
        {
            string value = "Call_Appearance_Number_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Active_Or_Suspended". The column name has three underscore-joined words, and
        /// the method name drops all of them.
        /// </summary>
        public string FnActiveOrSuspended(bool includeTableName = false)
        {
            string value = "Active_Or_Suspended";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnActiveOrSuspendedCAIRS(bool includeTableName = false)
        {
            string value = "Active_Or_Suspended_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "DirectoryLinePropertiesGUID". It is distinct from "DirLinePropsGUID" above, and
        /// each has its own _CAIRS twin, so the two pairs never share text.
        /// </summary>
        public string FnDirectoryLinePropertiesGUID(bool includeTableName = false)
        {
            string value = "DirectoryLinePropertiesGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDirectoryLinePropertiesGUIDCAIRS(bool includeTableName = false)
        {
            string value = "DirectoryLinePropertiesGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Opens the ClassOfService group: ClassOfServiceGUID, ClassOfServiceDataGUID and
        /// ClassOfServiceVoiceGUID. Each is a separate column with its own twin, and they differ
        /// only by the word before GUID.
        /// </summary>
        public string FnClassOfServiceGUID(bool includeTableName = false)
        {
            string value = "ClassOfServiceGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnClassOfServiceGUIDCAIRS(bool includeTableName = false)
        {
            string value = "ClassOfServiceGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "ClassOfServiceDataGUID". Qualified, it reads
        /// "ConfSetSyncOtherPrimaryApp.ClassOfServiceDataGUID".
        /// </summary>
        public string FnClassOfServiceDataGUID(bool includeTableName = false)
        {
            string value = "ClassOfServiceDataGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnClassOfServiceDataGUIDCAIRS(bool includeTableName = false)
        {
            string value = "ClassOfServiceDataGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "ClassOfServiceVoiceGUID", which is the Voice member of the ClassOfService
        /// group.
        /// </summary>
        public string FnClassOfServiceVoiceGUID(bool includeTableName = false)
        {
            string value = "ClassOfServiceVoiceGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnClassOfServiceVoiceGUIDCAIRS(bool includeTableName = false)
        {
            string value = "ClassOfServiceVoiceGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Opens the ClassOfRestriction group, which has the same three-way split (plain, Data,
        /// Voice) as ClassOfService. Using the wrong group still compiles, because every accessor
        /// has the same signature.
        /// </summary>
        public string FnClassOfRestrictionGUID(bool includeTableName = false)
        {
            string value = "ClassOfRestrictionGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnClassOfRestrictionGUIDCAIRS(bool includeTableName = false)
        {
            string value = "ClassOfRestrictionGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "ClassOfRestrictionDataGUID". Its twin is "ClassOfRestrictionDataGUID_CAIRS".
        /// </summary>
        public string FnClassOfRestrictionDataGUID(bool includeTableName = false)
        {
            string value = "ClassOfRestrictionDataGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnClassOfRestrictionDataGUIDCAIRS(bool includeTableName = false)
        {
            string value = "ClassOfRestrictionDataGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "ClassOfRestrictionVoiceGUID". The twin "ClassOfRestrictionVoiceGUID_CAIRS" is
        /// 33 characters bare.
        /// </summary>
        public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false)
        {
            string value = "ClassOfRestrictionVoiceGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnClassOfRestrictionVoiceGUIDCAIRS(bool includeTableName = false)
        {
            string value = "ClassOfRestrictionVoiceGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// The digit sits inside the name without underscores: "SwitchSpeedDialGroup1GUID". This is
        /// unlike Set_Misc_1, so no single rule turns the numbered method names into column text.
        /// </summary>
        public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false)
        {
            string value = "SwitchSpeedDialGroup1GUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSwitchSpeedDialGroup1GUIDCAIRS(bool includeTableName = false)
        {
            string value = "SwitchSpeedDialGroup1GUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SwitchSpeedDialGroup2GUID", the second of the two speed-dial group columns,
        /// with twin "SwitchSpeedDialGroup2GUID_CAIRS".
        /// </summary>
        public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false)
        {
            string value = "SwitchSpeedDialGroup2GUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSwitchSpeedDialGroup2GUIDCAIRS(bool includeTableName = false)
        {
            string value = "SwitchSpeedDialGroup2GUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Customer_Group", or "ConfSetSyncOtherPrimaryApp.Customer_Group" when qualified.
        /// </summary>
        public string FnCustomerGroup(bool includeTableName = false)
        {
            string value = "Customer_Group";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnCustomerGroupCAIRS(bool includeTableName = false)
        {
            string value = "Customer_Group_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Customer_SubGroup", with no underscore between Sub and Group. Compare
        /// "SIP_Sub_Domain" further down, which does split Sub off: the casing and underscores of
        /// each literal must be copied exactly.
        /// </summary>
        public string FnCustomerSubGroup(bool includeTableName = false)
        {
            string value = "Customer_SubGroup";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnCustomerSubGroupCAIRS(bool includeTableName = false)
        {
            string value = "Customer_SubGroup_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// An all-capital name: FnCXGRP returns "CXGRP", and the twin returns "CXGRP_CAIRS". For
        /// such names the text after Fn in the method name matches the column exactly.
        /// </summary>
        public string FnCXGRP(bool includeTableName = false)
        {
            string value = "CXGRP";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnCXGRPCAIRS(bool includeTableName = false)
        {
            string value = "CXGRP_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "RAX", or "ConfSetSyncOtherPrimaryApp.RAX" with the flag (30 characters).
        /// </summary>
        public string FnRAX(bool includeTableName = false)
        {
            string value = "RAX";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnRAXCAIRS(bool includeTableName = false)
        {
            string value = "RAX_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Ring_Type". Its twin is "Ring_Type_CAIRS".
        /// </summary>
        public string FnRingType(bool includeTableName = false)
        {
            string value = "Ring_Type";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnRingTypeCAIRS(bool includeTableName = false)
        {
            string value = "Ring_Type_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns only the column name "Password" or its qualified form. No value is stored or
        /// handled here.
        /// </summary>
        public string FnPassword(bool includeTableName = false)
        {
            string value = "Password";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnPasswordCAIRS(bool includeTableName = false)
        {
            string value = "Password_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Profile", a single-word column paired with "Profile_CAIRS".
        /// </summary>
        public string FnProfile(bool includeTableName = false)
        {
            string value = "Profile";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnProfileCAIRS(bool includeTableName = false)
        {
            string value = "Profile_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "FeaturePackageGUID". It is separate from FeatureKeyMapGUID above, and the two
        /// share only the Feature prefix.
        /// </summary>
        public string FnFeaturePackageGUID(bool includeTableName = false)
        {
            string value = "FeaturePackageGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnFeaturePackageGUIDCAIRS(bool includeTableName = false)
        {
            string value = "FeaturePackageGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "ILNATT", or "ConfSetSyncOtherPrimaryApp.ILNATT" when qualified. The twin is
        /// "ILNATT_CAIRS".
        /// </summary>
        public string FnILNATT(bool includeTableName = false)
        {
            string value = "ILNATT";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnILNATTCAIRS(bool includeTableName = false)
        {
            string value = "ILNATT_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Zone". Its twin "Zone_CAIRS" is 10 characters bare and 37 qualified.
        /// </summary>
        public string FnZone(bool includeTableName = false)
        {
            string value = "Zone";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnZoneCAIRS(bool includeTableName = false)
        {
            string value = "Zone_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Key_Dial_Tone_Feature". The method name drops the three underscores.
        /// </summary>
        public string FnKeyDialToneFeature(bool includeTableName = false)
        {
            string value = "Key_Dial_Tone_Feature";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnKeyDialToneFeatureCAIRS(bool includeTableName = false)
        {
            string value = "Key_Dial_Tone_Feature_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "COSNameGUID". It sits beside the spelled-out ClassOfService columns above, but
        /// the code ties it to none of them: it is simply another literal.
        /// </summary>
        public string FnCOSNameGUID(bool includeTableName = false)
        {
            string value = "COSNameGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnCOSNameGUIDCAIRS(bool includeTableName = false)
        {
            string value = "COSNameGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "CORNameGUID", or "ConfSetSyncOtherPrimaryApp.CORNameGUID" with the flag.
        /// </summary>
        public string FnCORNameGUID(bool includeTableName = false)
        {
            string value = "CORNameGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnCORNameGUIDCAIRS(bool includeTableName = false)
        {
            string value = "CORNameGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Hunt". It is a separate column from "Switch_Hunt_Group" further down.
        /// </summary>
        public string FnHunt(bool includeTableName = false)
        {
            string value = "Hunt";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnHuntCAIRS(bool includeTableName = false)
        {
            string value = "Hunt_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Starts the SIP_ run of columns, which keep the SIP_ prefix with an underscore while the
        /// method names write FnSIP followed by the rest. For example, FnSIPClientType gives
        /// "SIP_Client_Type".
        /// </summary>
        public string FnSIPClientType(bool includeTableName = false)
        {
            string value = "SIP_Client_Type";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSIPClientTypeCAIRS(bool includeTableName = false)
        {
            string value = "SIP_Client_Type_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SIP_EP_Name". Two short upper-case parts are each set off by underscores here,
        /// while the method name FnSIPEPName runs them together.
        /// </summary>
        public string FnSIPEPName(bool includeTableName = false)
        {
            string value = "SIP_EP_Name";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSIPEPNameCAIRS(bool includeTableName = false)
        {
            string value = "SIP_EP_Name_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SIP_VMG_Name", or "ConfSetSyncOtherPrimaryApp.SIP_VMG_Name" when qualified.
        /// </summary>
        public string FnSIPVMGName(bool includeTableName = false)
        {
            string value = "SIP_VMG_Name";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSIPVMGNameCAIRS(bool includeTableName = false)
        {
            string value = "SIP_VMG_Name_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SIP_DN". It is separate from "SIP_Group_DN" below and from the bare "FDN"
        /// column later.
        /// </summary>
        public string FnSIPDN(bool includeTableName = false)
        {
            string value = "SIP_DN";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSIPDNCAIRS(bool includeTableName = false)
        {
            string value = "SIP_DN_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SIP_Time_Zone". It is a separate column from the plain "Zone" above.
        /// </summary>
        public string FnSIPTimeZone(bool includeTableName = false)
        {
            string value = "SIP_Time_Zone";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSIPTimeZoneCAIRS(bool includeTableName = false)
        {
            string value = "SIP_Time_Zone_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SIP_Location", and the twin returns "SIP_Location_CAIRS".
        /// </summary>
        public string FnSIPLocation(bool includeTableName = false)
        {
            string value = "SIP_Location";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSIPLocationCAIRS(bool includeTableName = false)
        {
            string value = "SIP_Location_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SIP_Package". It is separate from FeaturePackageGUID, even though both contain
        /// Package.
        /// </summary>
        public string FnSIPPackage(bool includeTableName = false)
        {
            string value = "SIP_Package";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSIPPackageCAIRS(bool includeTableName = false)
        {
            string value = "SIP_Package_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SIP_URI", or "ConfSetSyncOtherPrimaryApp.SIP_URI" with the flag. The text names
        /// a column and does not hold a URI value.
        /// </summary>
        public string FnSIPURI(bool includeTableName = false)
        {
            string value = "SIP_URI";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSIPURICAIRS(bool includeTableName = false)
        {
            string value = "SIP_URI_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SIP_Sub_Domain", with Sub and Domain split by an underscore. This differs from
        /// "Customer_SubGroup", so the layout cannot be inferred from the method name
        /// FnSIPSubDomain.
        /// </summary>
        public string FnSIPSubDomain(bool includeTableName = false)
        {
            string value = "SIP_Sub_Domain";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSIPSubDomainCAIRS(bool includeTableName = false)
        {
            string value = "SIP_Sub_Domain_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SIP_Group_DN". Its twin is "SIP_Group_DN_CAIRS".
        /// </summary>
        public string FnSIPGroupDN(bool includeTableName = false)
        {
            string value = "SIP_Group_DN";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSIPGroupDNCAIRS(bool includeTableName = false)
        {
            string value = "SIP_Group_DN_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "SIP_Group_Type", the last name in the SIP_ run.
        /// </summary>
        public string FnSIPGroupType(bool includeTableName = false)
        {
            string value = "SIP_Group_Type";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSIPGroupTypeCAIRS(bool includeTableName = false)
        {
            string value = "SIP_Group_Type_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "CICM_User", or "ConfSetSyncOtherPrimaryApp.CICM_User" when qualified.
        /// </summary>
        public string FnCICMUser(bool includeTableName = false)
        {
            string value = "CICM_User";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnCICMUserCAIRS(bool includeTableName = false)
        {
            string value = "CICM_User_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Enterprise", a single-word column paired with "Enterprise_CAIRS".
        /// </summary>
        public string FnEnterprise(bool includeTableName = false)
        {
            string value = "Enterprise";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnEnterpriseCAIRS(bool includeTableName = false)
        {
            string value = "Enterprise_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "LineClassCodeGUID". DataLineClassCodeGUID below is a separate column whose name
        /// only adds a Data prefix.
        /// </summary>
        public string FnLineClassCodeGUID(bool includeTableName = false)
        {
            string value = "LineClassCodeGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnLineClassCodeGUIDCAIRS(bool includeTableName = false)
        {
            string value = "LineClassCodeGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "DataLineClassCodeGUID". Its twin is "DataLineClassCodeGUID_CAIRS".
        /// </summary>
        public string FnDataLineClassCodeGUID(bool includeTableName = false)
        {
            string value = "DataLineClassCodeGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDataLineClassCodeGUIDCAIRS(bool includeTableName = false)
        {
            string value = "DataLineClassCodeGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Switch_Hunt_Group". It is separate from both "Hunt" and "SwitchGUID".
        /// </summary>
        public string FnSwitchHuntGroup(bool includeTableName = false)
        {
            string value = "Switch_Hunt_Group";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnSwitchHuntGroupCAIRS(bool includeTableName = false)
        {
            string value = "Switch_Hunt_Group_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Starts a run of short all-capital columns (LHK, FDN, DES, LNRS, LPK, RCO, AST, IAPG).
        /// Each name after Fn matches its column exactly. FnLHK gives "LHK", and FnLHKCAIRS gives
        /// "LHK_CAIRS".
        /// </summary>
        public string FnLHK(bool includeTableName = false)
        {
            string value = "LHK";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnLHKCAIRS(bool includeTableName = false)
        {
            string value = "LHK_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "FDN", or "ConfSetSyncOtherPrimaryApp.FDN" with the flag.
        /// </summary>
        public string FnFDN(bool includeTableName = false)
        {
            string value = "FDN";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnFDNCAIRS(bool includeTableName = false)
        {
            string value = "FDN_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns the three-letter column name "DES". Like every accessor here, it does no
        /// processing beyond returning or prefixing the literal.
        /// </summary>
        public string FnDES(bool includeTableName = false)
        {
            string value = "DES";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnDESCAIRS(bool includeTableName = false)
        {
            string value = "DES_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "LNRS", and the twin returns "LNRS_CAIRS".
        /// </summary>
        public string FnLNRS(bool includeTableName = false)
        {
            string value = "LNRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnLNRSCAIRS(bool includeTableName = false)
        {
            string value = "LNRS_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnLPK(bool includeTableName = false)
        {
            string value = "LPK";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnLPKCAIRS(bool includeTableName = false)
        {
            string value = "LPK_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "RCO", or "ConfSetSyncOtherPrimaryApp.RCO" when qualified (30 characters).
        /// </summary>
        public string FnRCO(bool includeTableName = false)
        {
            string value = "RCO";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnRCOCAIRS(bool includeTableName = false)
        {
            string value = "RCO_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnAST(bool includeTableName = false)
        {
            string value = "AST";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnASTCAIRS(bool includeTableName = false)
        {
            string value = "AST_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "IAPG". This is the last of the short all-capital run, and its twin is
        /// "IAPG_CAIRS".
        /// </summary>
        public string FnIAPG(bool includeTableName = false)
        {
            string value = "IAPG";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnIAPGCAIRS(bool includeTableName = false)
        {
            string value = "IAPG_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "VoiceMail" with no underscore, although most multi-word names in this class use
        /// one. The method name and the column text match after Fn.
        /// </summary>
        public string FnVoiceMail(bool includeTableName = false)
        {
            string value = "VoiceMail";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnVoiceMailCAIRS(bool includeTableName = false)
        {
            string value = "VoiceMail_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "CallPickUpGroupMemberGUID". CallPickUpGroupGUID below is a separate column, and
        /// the two differ only by the word Member.
        /// </summary>
        public string FnCallPickUpGroupMemberGUID(bool includeTableName = false)
        {
            string value = "CallPickUpGroupMemberGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnCallPickUpGroupMemberGUIDCAIRS(bool includeTableName = false)
        {
            string value = "CallPickUpGroupMemberGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "CallPickUpGroupGUID", with twin "CallPickUpGroupGUID_CAIRS".
        /// </summary>
        public string FnCallPickUpGroupGUID(bool includeTableName = false)
        {
            string value = "CallPickUpGroupGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnCallPickUpGroupGUIDCAIRS(bool includeTableName = false)
        {
            string value = "CallPickUpGroupGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "CPU_Options". It is a separate column from the plain "Options" further down.
        /// </summary>
        public string FnCPUOptions(bool includeTableName = false)
        {
            string value = "CPU_Options";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnCPUOptionsCAIRS(bool includeTableName = false)
        {
            string value = "CPU_Options_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "IntercomGroupMemberGUID". As with the call pick-up pair, the Member and
        /// non-Member names are separate columns.
        /// </summary>
        public string FnIntercomGroupMemberGUID(bool includeTableName = false)
        {
            string value = "IntercomGroupMemberGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnIntercomGroupMemberGUIDCAIRS(bool includeTableName = false)
        {
            string value = "IntercomGroupMemberGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "IntercomGroupGUID", or "ConfSetSyncOtherPrimaryApp.IntercomGroupGUID" with the
        /// flag.
        /// </summary>
        public string FnIntercomGroupGUID(bool includeTableName = false)
        {
            string value = "IntercomGroupGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnIntercomGroupGUIDCAIRS(bool includeTableName = false)
        {
            string value = "IntercomGroupGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Intercom_Address", which uses underscores unlike the two Intercom GUID columns
        /// just above.
        /// </summary>
        public string FnIntercomAddress(bool includeTableName = false)
        {
            string value = "Intercom_Address";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnIntercomAddressCAIRS(bool includeTableName = false)
        {
            string value = "Intercom_Address_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Keeps mixed casing: "AcdGroupGUID", with Acd in lower case after the A. A case-sensitive
        /// match needs this exact text, and the twin is "AcdGroupGUID_CAIRS".
        /// </summary>
        public string FnAcdGroupGUID(bool includeTableName = false)
        {
            string value = "AcdGroupGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnAcdGroupGUIDCAIRS(bool includeTableName = false)
        {
            string value = "AcdGroupGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Options", a bare word that also ends the separate "CPU_Options" column. A
        /// caller that matches by suffix would hit both.
        /// </summary>
        public string FnOptions(bool includeTableName = false)
        {
            string value = "Options";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnOptionsCAIRS(bool includeTableName = false)
        {
            string value = "Options_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "LCC", or "ConfSetSyncOtherPrimaryApp.LCC" when qualified.
        /// </summary>
        public string FnLCC(bool includeTableName = false)
        {
            string value = "LCC";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnLCCCAIRS(bool includeTableName = false)
        {
            string value = "LCC_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Expansion_Module". The next pair, Expansion_Module_Count, starts with this same
        /// text, so a prefix match on "Expansion_Module" finds four names.
        /// </summary>
        public string FnExpansionModule(bool includeTableName = false)
        {
            string value = "Expansion_Module";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnExpansionModuleCAIRS(bool includeTableName = false)
        {
            string value = "Expansion_Module_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Expansion_Module_Count". Its twin is "Expansion_Module_Count_CAIRS", with the
        /// suffix after Count.
        /// </summary>
        public string FnExpansionModuleCount(bool includeTableName = false)
        {
            string value = "Expansion_Module_Count";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnExpansionModuleCountCAIRS(bool includeTableName = false)
        {
            string value = "Expansion_Module_Count_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "BuildingGUID". It starts four location-style columns (BuildingGUID, Floor,
        /// Room, Jack), each paired with a _CAIRS twin.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string value = "BuildingGUID";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnBuildingGUIDCAIRS(bool includeTableName = false)
        {
            string value = "BuildingGUID_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Floor", or "ConfSetSyncOtherPrimaryApp.Floor" with the flag.
        /// </summary>
        public string FnFloor(bool includeTableName = false)
        {
            string value = "Floor";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnFloorCAIRS(bool includeTableName = false)
        {
            string value = "Floor_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Room", and the twin returns "Room_CAIRS".
        /// </summary>
        public string FnRoom(bool includeTableName = false)
        {
            string value = "Room";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnRoomCAIRS(bool includeTableName = false)
        {
            string value = "Room_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Jack". Its twin "Jack_CAIRS" is 10 characters bare and 37 qualified.
        /// </summary>
        public string FnJack(bool includeTableName = false)
        {
            string value = "Jack";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnJackCAIRS(bool includeTableName = false)
        {
            string value = "Jack_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Starts the three-entry Connectivity_Misc run, numbered like the other Misc runs:
        /// FnConnectivityMisc1 gives "Connectivity_Misc_1".
        /// </summary>
        public string FnConnectivityMisc1(bool includeTableName = false)
        {
            string value = "Connectivity_Misc_1";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnConnectivityMisc1CAIRS(bool includeTableName = false)
        {
            string value = "Connectivity_Misc_1_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnConnectivityMisc2(bool includeTableName = false)
        {
            string value = "Connectivity_Misc_2";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnConnectivityMisc2CAIRS(bool includeTableName = false)
        {
            string value = "Connectivity_Misc_2_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Connectivity_Misc_3", the last of its run, with twin
        /// "Connectivity_Misc_3_CAIRS".
        /// </summary>
        public string FnConnectivityMisc3(bool includeTableName = false)
        {
            string value = "Connectivity_Misc_3";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnConnectivityMisc3CAIRS(bool includeTableName = false)
        {
            string value = "Connectivity_Misc_3_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "BFTN", or "ConfSetSyncOtherPrimaryApp.BFTN" when qualified.
        /// </summary>
        public string FnBFTN(bool includeTableName = false)
        {
            string value = "BFTN";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnBFTNCAIRS(bool includeTableName = false)
        {
            string value = "BFTN_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "Channel". It is separate from "Button_Channel" above, so the two pairs of
        /// accessors must not be swapped.
        /// </summary>
        public string FnChannel(bool includeTableName = false)
        {
            string value = "Channel";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        public string FnChannelCAIRS(bool includeTableName = false)
        {
            string value = "Channel_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// Returns "PrimaryExtension" with no underscore. It is the last base column, and its twin
        /// "PrimaryExtension_CAIRS" ends the class.
        /// </summary>
        public string FnPrimaryExtension(bool includeTableName = false)
        {
            string value = "PrimaryExtension";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

        /// <summary>
        /// The final accessor gives "PrimaryExtension_CAIRS", or
        /// "ConfSetSyncOtherPrimaryApp.PrimaryExtension_CAIRS" with the flag. A new column added
        /// after it should follow the same two-branch shape and prefix literal.
        /// </summary>
        public string FnPrimaryExtensionCAIRS(bool includeTableName = false)
        {
            string value = "PrimaryExtension_CAIRS";
            if (includeTableName) { value = "ConfSetSyncOtherPrimaryApp." + value; }
            return value;
        }

    }
}
