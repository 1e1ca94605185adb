/*
 * Supplies the literal table and column names of ConfSetSyncNonLines as method results, so code
 * that builds queries or reads result rows can take each name from one place instead of retyping
 * it. TableOrViewName returns the bare table or view name. Each Fn method returns one column name:
 * bare by default, or prefixed with "ConfSetSyncNonLines." when its includeTableName argument is
 * true. Apart from GUID, SyncProjectGUID, Processing_State, Record_State and Status, every column
 * has a twin whose name ends in _CAIRS and which has its own method. The class keeps no fields, so
 * calls need no set order and every instance returns the same strings.
 */
using Unique.Utilities;

namespace Unique.DTO.View.ConfSetSyncNonLines
{
    /// <summary>
    /// The class declares no fields and no constructor, so it gets the implicit parameterless one.
    /// A caller can create one instance and reuse it, or create a new one per query, and get
    /// identical results. Every member is an instance method even though none reads this, so an
    /// instance is still required to call them.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// The name comes back with no schema or database part and no brackets or quotes. The
        /// qualified results of the Fn methods spell out the same table text as their own literals
        /// rather than calling this method. Renaming the table or view therefore means changing
        /// this literal and every "ConfSetSyncNonLines." prefix below together, or the two will
        /// disagree.
        /// </summary>
        public string TableOrViewName()
        {
            return "ConfSetSyncNonLines";
        }

        /// <summary>
        /// Every Fn method follows this shape: start with the bare column name, and replace it with
        /// the qualified name only when the flag is true. With the default false, FnGUID() yields
        /// "GUID". FnGUID(true) yields "ConfSetSyncNonLines.GUID". A bool parameter cannot be null,
        /// so there is no third outcome to handle.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // The bare name is the fallback. It is what the method returns whenever the caller
            // leaves out the argument or passes false explicitly.
            string rtnVal = "GUID";
            // The qualified value is a complete literal, not the bare name joined to a prefix. If
            // only one of the two strings in a method is edited, the bare and qualified forms will
            // name different columns, so a rename has to touch both.
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.GUID"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "SyncProjectGUID", or "ConfSetSyncNonLines.SyncProjectGUID" when the flag is
        /// set. Like GUID, this column has no _CAIRS twin in this class, so there is no
        /// FnSyncProjectGUIDCAIRS to call.
        /// </summary>
        public string FnSyncProjectGUID(bool includeTableName = false)
        {
            string rtnVal = "SyncProjectGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SyncProjectGUID"; }
            return rtnVal;
        }

        /// <summary>
        /// The method name drops the underscore that the column keeps: FnProcessingState() returns
        /// "Processing_State". Column names here cannot be rebuilt mechanically from method names,
        /// so copy the string from the method body when writing SQL or mapping code by hand.
        /// </summary>
        public string FnProcessingState(bool includeTableName = false)
        {
            string rtnVal = "Processing_State";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Processing_State"; }
            return rtnVal;
        }

        /// <summary>
        /// Record_State and Processing_State are separate columns that share the _State ending, and
        /// each has its own method. Swapping the two calls in a query would read the other field,
        /// and nothing in this class would report the mix-up.
        /// </summary>
        public string FnRecordState(bool includeTableName = false)
        {
            string rtnVal = "Record_State";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Record_State"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "Status" or "ConfSetSyncNonLines.Status". This is the last of the five columns
        /// without a _CAIRS twin. From SetMainGUID onward, each method is immediately followed by
        /// its _CAIRS counterpart.
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            string rtnVal = "Status";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Status"; }
            return rtnVal;
        }

        /// <summary>
        /// Starts the paired pattern. FnSetMainGUID and FnSetMainGUIDCAIRS name two different
        /// columns, SetMainGUID and SetMainGUID_CAIRS, so a query that needs both values must ask
        /// for both names. One call never covers the pair.
        /// </summary>
        public string FnSetMainGUID(bool includeTableName = false)
        {
            string rtnVal = "SetMainGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SetMainGUID"; }
            return rtnVal;
        }

        public string FnSetMainGUIDCAIRS(bool includeTableName = false)
        {
            // The _CAIRS suffix is part of the column name, not a second table. With the flag set,
            // the prefix stays "ConfSetSyncNonLines." and the result is
            // "ConfSetSyncNonLines.SetMainGUID_CAIRS".
            string rtnVal = "SetMainGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SetMainGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "SiteGUID" or its qualified form, and the twin below returns "SiteGUID_CAIRS".
        /// Method names attach CAIRS with no underscore, while the column names put an underscore
        /// before it. The two naming schemes must not be confused when adding a pair.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string rtnVal = "SiteGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SiteGUID"; }
            return rtnVal;
        }

        public string FnSiteGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SiteGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SiteGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// The method is named FnSetDeviceIdentifier, but the column is "Set_Device_Identifier",
        /// with an underscore between every word. The qualified form is
        /// "ConfSetSyncNonLines.Set_Device_Identifier".
        /// </summary>
        public string FnSetDeviceIdentifier(bool includeTableName = false)
        {
            string rtnVal = "Set_Device_Identifier";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Device_Identifier"; }
            return rtnVal;
        }

        /// <summary>
        /// Produces "Set_Device_Identifier_CAIRS". The suffix goes after the last word, so the
        /// column name now holds three underscores where the plain one held two.
        /// </summary>
        public string FnSetDeviceIdentifierCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Device_Identifier_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Device_Identifier_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// SwitchGUID and its twin use the camel-case, no-underscore style of the identifier
        /// columns. FnSwitchGUID(true) gives "ConfSetSyncNonLines.SwitchGUID", and
        /// FnSwitchGUIDCAIRS(true) gives "ConfSetSyncNonLines.SwitchGUID_CAIRS".
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string rtnVal = "SwitchGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SwitchGUID"; }
            return rtnVal;
        }

        public string FnSwitchGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SwitchGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SwitchGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// OrganizationGUID and the SubscriberGUID pair after it are separate columns with separate
        /// methods. These methods return names only and do nothing to relate one column's value to
        /// another's.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string rtnVal = "OrganizationGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.OrganizationGUID"; }
            return rtnVal;
        }

        public string FnOrganizationGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "OrganizationGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.OrganizationGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "SubscriberGUID", or "ConfSetSyncNonLines.SubscriberGUID" with the flag. As with
        /// every pair here, the plain and _CAIRS names are independent strings, so editing one does
        /// not change the other.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string rtnVal = "SubscriberGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SubscriberGUID"; }
            return rtnVal;
        }

        public string FnSubscriberGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SubscriberGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SubscriberGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// This column keeps the mixed-case spelling "TCOGuid", not the "GUID" ending used by
        /// nearly every other identifier column here. Building this name from the usual GUID
        /// pattern would produce a different string, so copy it exactly as written.
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            string rtnVal = "TCOGuid";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.TCOGuid"; }
            return rtnVal;
        }

        /// <summary>
        /// Twin of TCOGuid. It returns "TCOGuid_CAIRS" or "ConfSetSyncNonLines.TCOGuid_CAIRS",
        /// still with the lower-case "uid".
        /// </summary>
        public string FnTCOGuidCAIRS(bool includeTableName = false)
        {
            string rtnVal = "TCOGuid_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.TCOGuid_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// SetTemplateGUID and SetTypeGUID below are distinct columns despite the shared Set prefix
        /// and GUID ending. Each has its own bare name, qualified name and _CAIRS twin.
        /// </summary>
        public string FnSetTemplateGUID(bool includeTableName = false)
        {
            string rtnVal = "SetTemplateGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SetTemplateGUID"; }
            return rtnVal;
        }

        public string FnSetTemplateGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SetTemplateGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SetTemplateGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "SetTypeGUID", and with the flag "ConfSetSyncNonLines.SetTypeGUID". Do not
        /// confuse it with SetTemplateGUID just above; only the middle word differs.
        /// </summary>
        public string FnSetTypeGUID(bool includeTableName = false)
        {
            string rtnVal = "SetTypeGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SetTypeGUID"; }
            return rtnVal;
        }

        public string FnSetTypeGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SetTypeGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SetTypeGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// PortGUID names an identifier column, while PortDescription below names a separate text
        /// column. Both pairs use the same table prefix when qualified.
        /// </summary>
        public string FnPortGUID(bool includeTableName = false)
        {
            string rtnVal = "PortGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.PortGUID"; }
            return rtnVal;
        }

        public string FnPortGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "PortGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.PortGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "PortDescription" or "ConfSetSyncNonLines.PortDescription". Unlike most
        /// descriptive columns later in the class, this one has no underscore between its words.
        /// </summary>
        public string FnPortDescription(bool includeTableName = false)
        {
            string rtnVal = "PortDescription";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.PortDescription"; }
            return rtnVal;
        }

        public string FnPortDescriptionCAIRS(bool includeTableName = false)
        {
            string rtnVal = "PortDescription_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.PortDescription_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// FeatureKeyMapGUID is a single camel-case name. The twin adds _CAIRS at the end, giving
        /// "FeatureKeyMapGUID_CAIRS" bare or "ConfSetSyncNonLines.FeatureKeyMapGUID_CAIRS"
        /// qualified.
        /// </summary>
        public string FnFeatureKeyMapGUID(bool includeTableName = false)
        {
            string rtnVal = "FeatureKeyMapGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.FeatureKeyMapGUID"; }
            return rtnVal;
        }

        public string FnFeatureKeyMapGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "FeatureKeyMapGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.FeatureKeyMapGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Trouble_Restoration_Priority is not the same column as Trouble_Priority further down.
        /// Both pairs exist side by side, so choose the method whose string matches the field
        /// needed rather than the one that looks closest.
        /// </summary>
        public string FnTroubleRestorationPriority(bool includeTableName = false)
        {
            string rtnVal = "Trouble_Restoration_Priority";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Trouble_Restoration_Priority"; }
            return rtnVal;
        }

        public string FnTroubleRestorationPriorityCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Trouble_Restoration_Priority_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Trouble_Restoration_Priority_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// The method is FnIPAddress, but the column is "IP_Address"; the underscore between the
        /// acronym and the word appears only in the column name. The qualified form is
        /// "ConfSetSyncNonLines.IP_Address".
        /// </summary>
        public string FnIPAddress(bool includeTableName = false)
        {
            string rtnVal = "IP_Address";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.IP_Address"; }
            return rtnVal;
        }

        public string FnIPAddressCAIRS(bool includeTableName = false)
        {
            string rtnVal = "IP_Address_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.IP_Address_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Same split as IP_Address: FnMACAddress returns "MAC_Address", and the twin returns
        /// "MAC_Address_CAIRS".
        /// </summary>
        public string FnMACAddress(bool includeTableName = false)
        {
            string rtnVal = "MAC_Address";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.MAC_Address"; }
            return rtnVal;
        }

        public string FnMACAddressCAIRS(bool includeTableName = false)
        {
            string rtnVal = "MAC_Address_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.MAC_Address_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Begins the Set_Misc series, numbered 1 through 20 with a _CAIRS twin for each. The digit
        /// in the method name matches the digit in the column name, but the column puts an
        /// underscore before it: FnSetMisc1 gives "Set_Misc_1".
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_1";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_1"; }
            return rtnVal;
        }

        public string FnSetMisc1CAIRS(bool includeTableName = false)
        {
            // The number sits between Misc and the suffix, so the twin column is
            // "Set_Misc_1_CAIRS", not "Set_Misc_CAIRS_1".
            string rtnVal = "Set_Misc_1_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_1_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "Set_Misc_2", or "ConfSetSyncNonLines.Set_Misc_2" with the flag set. Each
        /// numbered member is a separate method, and no method here takes the number as an
        /// argument.
        /// </summary>
        public string FnSetMisc2(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_2";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_2"; }
            return rtnVal;
        }

        public string FnSetMisc2CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_2_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_2_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc3(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_3";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_3"; }
            return rtnVal;
        }

        public string FnSetMisc3CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_3_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_3_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc4(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_4";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_4"; }
            return rtnVal;
        }

        public string FnSetMisc4CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_4_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_4_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc5(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_5";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_5"; }
            return rtnVal;
        }

        public string FnSetMisc5CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_5_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_5_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Set_Misc_6 follows the same form. The qualified twin is
        /// "ConfSetSyncNonLines.Set_Misc_6_CAIRS".
        /// </summary>
        public string FnSetMisc6(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_6";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_6"; }
            return rtnVal;
        }

        public string FnSetMisc6CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_6_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_6_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc7(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_7";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_7"; }
            return rtnVal;
        }

        public string FnSetMisc7CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_7_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_7_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc8(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_8";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_8"; }
            return rtnVal;
        }

        public string FnSetMisc8CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_8_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_8_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc9(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_9";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_9"; }
            return rtnVal;
        }

        public string FnSetMisc9CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_9_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_9_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// First two-digit member: FnSetMisc10 returns "Set_Misc_10" with no zero padding.
        /// "Set_Misc_1" and "Set_Misc_10" differ only by the trailing zero, so a prefix match on
        /// "Set_Misc_1" would also catch 10 through 19.
        /// </summary>
        public string FnSetMisc10(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_10";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_10"; }
            return rtnVal;
        }

        public string FnSetMisc10CAIRS(bool includeTableName = false)
        {
            // The bare twin is "Set_Misc_10_CAIRS". FnSetMisc10CAIRS(true) returns
            // "ConfSetSyncNonLines.Set_Misc_10_CAIRS".
            string rtnVal = "Set_Misc_10_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_10_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc11(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_11";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_11"; }
            return rtnVal;
        }

        public string FnSetMisc11CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_11_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_11_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc12(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_12";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_12"; }
            return rtnVal;
        }

        public string FnSetMisc12CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_12_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_12_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc13(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_13";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_13"; }
            return rtnVal;
        }

        public string FnSetMisc13CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_13_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_13_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc14(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_14";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_14"; }
            return rtnVal;
        }

        public string FnSetMisc14CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_14_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_14_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc15(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_15";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_15"; }
            return rtnVal;
        }

        public string FnSetMisc15CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_15_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_15_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc16(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_16";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_16"; }
            return rtnVal;
        }

        public string FnSetMisc16CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_16_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_16_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc17(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_17";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_17"; }
            return rtnVal;
        }

        public string FnSetMisc17CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_17_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_17_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc18(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_18";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_18"; }
            return rtnVal;
        }

        public string FnSetMisc18CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_18_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_18_CAIRS"; }
            return rtnVal;
        }

        public string FnSetMisc19(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_19";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_19"; }
            return rtnVal;
        }

        public string FnSetMisc19CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_19_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_19_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Last of the series: Set_Misc_20. No method here returns Set_Misc_21 or higher, so code
        /// that walks the numbered misc columns of this table must stop at 20.
        /// </summary>
        public string FnSetMisc20(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_20";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_20"; }
            return rtnVal;
        }

        public string FnSetMisc20CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Misc_20_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Misc_20_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// The column is "Set_Name_In_Switch", with an underscore before every word, including the
        /// short In. The method name FnSetNameInSwitch shows none of them.
        /// </summary>
        public string FnSetNameInSwitch(bool includeTableName = false)
        {
            string rtnVal = "Set_Name_In_Switch";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Name_In_Switch"; }
            return rtnVal;
        }

        public string FnSetNameInSwitchCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Set_Name_In_Switch_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Set_Name_In_Switch_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "Hybrid_Digital" or "ConfSetSyncNonLines.Hybrid_Digital". As elsewhere, the
        /// method gives only the column name and says nothing about the values stored in it.
        /// </summary>
        public string FnHybridDigital(bool includeTableName = false)
        {
            string rtnVal = "Hybrid_Digital";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Hybrid_Digital"; }
            return rtnVal;
        }

        public string FnHybridDigitalCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Hybrid_Digital_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Hybrid_Digital_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Primary_Number_Button uses underscores, while PrimaryExtension at the end of the class
        /// does not. The two Primary columns follow different spellings and are unrelated in this
        /// code.
        /// </summary>
        public string FnPrimaryNumberButton(bool includeTableName = false)
        {
            string rtnVal = "Primary_Number_Button";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Primary_Number_Button"; }
            return rtnVal;
        }

        public string FnPrimaryNumberButtonCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Primary_Number_Button_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Primary_Number_Button_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Coverage_Path_1 and Coverage_Path_2 are two separate columns, each with a twin. Unlike
        /// the Misc series, only these two numbers exist.
        /// </summary>
        public string FnCoveragePath1(bool includeTableName = false)
        {
            string rtnVal = "Coverage_Path_1";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Coverage_Path_1"; }
            return rtnVal;
        }

        public string FnCoveragePath1CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Coverage_Path_1_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Coverage_Path_1_CAIRS"; }
            return rtnVal;
        }

        public string FnCoveragePath2(bool includeTableName = false)
        {
            string rtnVal = "Coverage_Path_2";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Coverage_Path_2"; }
            return rtnVal;
        }

        public string FnCoveragePath2CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Coverage_Path_2_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Coverage_Path_2_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "EmergencyResponseLocationGUID". Its qualified twin is
        /// "ConfSetSyncNonLines.EmergencyResponseLocationGUID_CAIRS", with the suffix after GUID as
        /// in every other identifier pair.
        /// </summary>
        public string FnEmergencyResponseLocationGUID(bool includeTableName = false)
        {
            string rtnVal = "EmergencyResponseLocationGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.EmergencyResponseLocationGUID"; }
            return rtnVal;
        }

        public string FnEmergencyResponseLocationGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "EmergencyResponseLocationGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.EmergencyResponseLocationGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// SetButtonGUID, SetGUID below, and SetMainGUID near the top are three different columns.
        /// Picking among them by name similarity alone would read the wrong value.
        /// </summary>
        public string FnSetButtonGUID(bool includeTableName = false)
        {
            string rtnVal = "SetButtonGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SetButtonGUID"; }
            return rtnVal;
        }

        public string FnSetButtonGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SetButtonGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SetButtonGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "SetGUID" or "ConfSetSyncNonLines.SetGUID". It is a different column from
        /// "GUID", which FnGUID returns.
        /// </summary>
        public string FnSetGUID(bool includeTableName = false)
        {
            string rtnVal = "SetGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SetGUID"; }
            return rtnVal;
        }

        public string FnSetGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SetGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SetGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Button_Number, Button_Type and Button_Channel form a group of three underscored names,
        /// each with a _CAIRS twin. FnButtonNumber(true) gives "ConfSetSyncNonLines.Button_Number".
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false)
        {
            string rtnVal = "Button_Number";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Button_Number"; }
            return rtnVal;
        }

        public string FnButtonNumberCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Button_Number_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Button_Number_CAIRS"; }
            return rtnVal;
        }

        public string FnButtonType(bool includeTableName = false)
        {
            string rtnVal = "Button_Type";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Button_Type"; }
            return rtnVal;
        }

        public string FnButtonTypeCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Button_Type_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Button_Type_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Button_Channel is distinct from the plain "Channel" column near the end of the class.
        /// Both exist, each with its own method pair.
        /// </summary>
        public string FnButtonChannel(bool includeTableName = false)
        {
            string rtnVal = "Button_Channel";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Button_Channel"; }
            return rtnVal;
        }

        public string FnButtonChannelCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Button_Channel_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Button_Channel_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// DirectoryLineGUID, NumberPlanListingGUID and PrimaryDirectoryLineListingGUID follow one
        /// another, and each is a separate identifier column.
        /// </summary>
        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            string rtnVal = "DirectoryLineGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.DirectoryLineGUID"; }
            return rtnVal;
        }

        public string FnDirectoryLineGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "DirectoryLineGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.DirectoryLineGUID_CAIRS"; }
            return rtnVal;
        }

        public string FnNumberPlanListingGUID(bool includeTableName = false)
        {
            string rtnVal = "NumberPlanListingGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.NumberPlanListingGUID"; }
            return rtnVal;
        }

        public string FnNumberPlanListingGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "NumberPlanListingGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.NumberPlanListingGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// PrimaryDirectoryLineListingGUID reuses words from the two preceding names but is its own
        /// column. Its twin is "PrimaryDirectoryLineListingGUID_CAIRS".
        /// </summary>
        public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false)
        {
            string rtnVal = "PrimaryDirectoryLineListingGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.PrimaryDirectoryLineListingGUID"; }
            return rtnVal;
        }

        public string FnPrimaryDirectoryLineListingGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "PrimaryDirectoryLineListingGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.PrimaryDirectoryLineListingGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// DirLinePropsGUID and DirectoryLinePropertiesGUID, further down, are two distinct columns
        /// with short and long spellings. Each has its own method pair, and neither maps to the
        /// other here.
        /// </summary>
        public string FnDirLinePropsGUID(bool includeTableName = false)
        {
            string rtnVal = "DirLinePropsGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.DirLinePropsGUID"; }
            return rtnVal;
        }

        public string FnDirLinePropsGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "DirLinePropsGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.DirLinePropsGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "Trouble_Priority" or "ConfSetSyncNonLines.Trouble_Priority". It is separate
        /// from the Trouble_Restoration_Priority pair.
        /// </summary>
        public string FnTroublePriority(bool includeTableName = false)
        {
            string rtnVal = "Trouble_Priority";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Trouble_Priority"; }
            return rtnVal;
        }

        public string FnTroublePriorityCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Trouble_Priority_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Trouble_Priority_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns only the column name "Yearly_Audit_Date". No date parsing or formatting happens
        /// here, so any conversion belongs to the code that reads the column.
        /// </summary>
        public string FnYearlyAuditDate(bool includeTableName = false)
        {
            string rtnVal = "Yearly_Audit_Date";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Yearly_Audit_Date"; }
            return rtnVal;
        }

        public string FnYearlyAuditDateCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Yearly_Audit_Date_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Yearly_Audit_Date_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Install_Date behaves the same way. FnInstallDateCAIRS(true) gives
        /// "ConfSetSyncNonLines.Install_Date_CAIRS".
        /// </summary>
        public string FnInstallDate(bool includeTableName = false)
        {
            string rtnVal = "Install_Date";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Install_Date"; }
            return rtnVal;
        }

        public string FnInstallDateCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Install_Date_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Install_Date_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Personnel is a single word with no underscore, so bare and method forms match after Fn.
        /// The twin is "Personnel_CAIRS".
        /// </summary>
        public string FnPersonnel(bool includeTableName = false)
        {
            string rtnVal = "Personnel";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Personnel"; }
            return rtnVal;
        }

        public string FnPersonnelCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Personnel_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Personnel_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Job_Description, Office_Symbol and Contact_Phone_Number that follow all use underscores
        /// between words, while their method names run the words together.
        /// </summary>
        public string FnJobDescription(bool includeTableName = false)
        {
            string rtnVal = "Job_Description";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Job_Description"; }
            return rtnVal;
        }

        public string FnJobDescriptionCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Job_Description_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Job_Description_CAIRS"; }
            return rtnVal;
        }

        public string FnOfficeSymbol(bool includeTableName = false)
        {
            string rtnVal = "Office_Symbol";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Office_Symbol"; }
            return rtnVal;
        }

        public string FnOfficeSymbolCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Office_Symbol_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Office_Symbol_CAIRS"; }
            return rtnVal;
        }

        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            string rtnVal = "Contact_Phone_Number";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Contact_Phone_Number"; }
            return rtnVal;
        }

        public string FnContactPhoneNumberCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Contact_Phone_Number_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Contact_Phone_Number_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// FnKeyWord maps to "Key_Word", two words split by an underscore. It is unrelated to the
        /// Key_Dial_Tone_Feature column later on.
        /// </summary>
        public string FnKeyWord(bool includeTableName = false)
        {
            string rtnVal = "Key_Word";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Key_Word"; }
            return rtnVal;
        }

        public string FnKeyWordCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Key_Word_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Key_Word_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Three display-name columns follow: Public_Display_Name, Private_Display_Name and
        /// Long_Display_Name. Each has its own method and twin, and they differ only in the first
        /// word.
        /// </summary>
        public string FnPublicDisplayName(bool includeTableName = false)
        {
            string rtnVal = "Public_Display_Name";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Public_Display_Name"; }
            return rtnVal;
        }

        public string FnPublicDisplayNameCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Public_Display_Name_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Public_Display_Name_CAIRS"; }
            return rtnVal;
        }

        public string FnPrivateDisplayName(bool includeTableName = false)
        {
            string rtnVal = "Private_Display_Name";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Private_Display_Name"; }
            return rtnVal;
        }

        public string FnPrivateDisplayNameCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Private_Display_Name_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Private_Display_Name_CAIRS"; }
            return rtnVal;
        }

        public string FnLongDisplayName(bool includeTableName = false)
        {
            string rtnVal = "Long_Display_Name";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Long_Display_Name"; }
            return rtnVal;
        }

        public string FnLongDisplayNameCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Long_Display_Name_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Long_Display_Name_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Publishing and Alt_Number below are ordinary pairs. FnPublishing(true) returns
        /// "ConfSetSyncNonLines.Publishing".
        /// </summary>
        public string FnPublishing(bool includeTableName = false)
        {
            string rtnVal = "Publishing";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Publishing"; }
            return rtnVal;
        }

        public string FnPublishingCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Publishing_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Publishing_CAIRS"; }
            return rtnVal;
        }

        public string FnAltNumber(bool includeTableName = false)
        {
            string rtnVal = "Alt_Number";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Alt_Number"; }
            return rtnVal;
        }

        public string FnAltNumberCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Alt_Number_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Alt_Number_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Directory_Misc runs from 1 through 10 only, half the length of the Set_Misc series.
        /// FnDirectoryMisc1 returns "Directory_Misc_1", and its twin returns
        /// "Directory_Misc_1_CAIRS".
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_1";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_1"; }
            return rtnVal;
        }

        public string FnDirectoryMisc1CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_1_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_1_CAIRS"; }
            return rtnVal;
        }

        public string FnDirectoryMisc2(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_2";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_2"; }
            return rtnVal;
        }

        public string FnDirectoryMisc2CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_2_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_2_CAIRS"; }
            return rtnVal;
        }

        public string FnDirectoryMisc3(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_3";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_3"; }
            return rtnVal;
        }

        public string FnDirectoryMisc3CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_3_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_3_CAIRS"; }
            return rtnVal;
        }

        public string FnDirectoryMisc4(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_4";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_4"; }
            return rtnVal;
        }

        public string FnDirectoryMisc4CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_4_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_4_CAIRS"; }
            return rtnVal;
        }

        public string FnDirectoryMisc5(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_5";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_5"; }
            return rtnVal;
        }

        public string FnDirectoryMisc5CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_5_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_5_CAIRS"; }
            return rtnVal;
        }

        public string FnDirectoryMisc6(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_6";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_6"; }
            return rtnVal;
        }

        public string FnDirectoryMisc6CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_6_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_6_CAIRS"; }
            return rtnVal;
        }

        public string FnDirectoryMisc7(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_7";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_7"; }
            return rtnVal;
        }

        public string FnDirectoryMisc7CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_7_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_7_CAIRS"; }
            return rtnVal;
        }

        public string FnDirectoryMisc8(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_8";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_8"; }
            return rtnVal;
        }

        public string FnDirectoryMisc8CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_8_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_8_CAIRS"; }
            return rtnVal;
        }

        public string FnDirectoryMisc9(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_9";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_9"; }
            return rtnVal;
        }

        public string FnDirectoryMisc9CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_9_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_9_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Last Directory_Misc member: "Directory_Misc_10", qualified as
        /// "ConfSetSyncNonLines.Directory_Misc_10". As with Set_Misc, there is no zero padding on
        /// the number.
        /// </summary>
        public string FnDirectoryMisc10(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_10";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_10"; }
            return rtnVal;
        }

        public string FnDirectoryMisc10CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Directory_Misc_10_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Directory_Misc_10_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "Call_Appearance_Number" or the qualified form. The method name drops both
        /// underscores.
        /// </summary>
        public string FnCallAppearanceNumber(bool includeTableName = false)
        {
            string rtnVal = "Call_Appearance_Number";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Call_Appearance_Number"; }
            return rtnVal;
        }

        public string FnCallAppearanceNumberCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Call_Appearance_Number_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Call_Appearance_Number_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Active_Or_Suspended is only a name here. Which values the column holds is not visible in
        /// this class.
        /// </summary>
        public string FnActiveOrSuspended(bool includeTableName = false)
        {
            string rtnVal = "Active_Or_Suspended";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Active_Or_Suspended"; }
            return rtnVal;
        }

        public string FnActiveOrSuspendedCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Active_Or_Suspended_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Active_Or_Suspended_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// DirectoryLinePropertiesGUID is the spelled-out counterpart of DirLinePropsGUID. Both
        /// columns exist, and callers must pick the one their query needs.
        /// </summary>
        public string FnDirectoryLinePropertiesGUID(bool includeTableName = false)
        {
            string rtnVal = "DirectoryLinePropertiesGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.DirectoryLinePropertiesGUID"; }
            return rtnVal;
        }

        public string FnDirectoryLinePropertiesGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "DirectoryLinePropertiesGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.DirectoryLinePropertiesGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// ClassOfServiceGUID is followed by Data and Voice variants. All three are separate
        /// columns, and the same triple exists for ClassOfRestriction below.
        /// </summary>
        public string FnClassOfServiceGUID(bool includeTableName = false)
        {
            string rtnVal = "ClassOfServiceGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ClassOfServiceGUID"; }
            return rtnVal;
        }

        public string FnClassOfServiceGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "ClassOfServiceGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ClassOfServiceGUID_CAIRS"; }
            return rtnVal;
        }

        public string FnClassOfServiceDataGUID(bool includeTableName = false)
        {
            string rtnVal = "ClassOfServiceDataGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ClassOfServiceDataGUID"; }
            return rtnVal;
        }

        public string FnClassOfServiceDataGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "ClassOfServiceDataGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ClassOfServiceDataGUID_CAIRS"; }
            return rtnVal;
        }

        public string FnClassOfServiceVoiceGUID(bool includeTableName = false)
        {
            string rtnVal = "ClassOfServiceVoiceGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ClassOfServiceVoiceGUID"; }
            return rtnVal;
        }

        public string FnClassOfServiceVoiceGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "ClassOfServiceVoiceGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ClassOfServiceVoiceGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// ClassOfRestrictionGUID and its Data and Voice variants mirror the ClassOfService triple.
        /// FnClassOfRestrictionVoiceGUID(true) gives
        /// "ConfSetSyncNonLines.ClassOfRestrictionVoiceGUID".
        /// </summary>
        public string FnClassOfRestrictionGUID(bool includeTableName = false)
        {
            string rtnVal = "ClassOfRestrictionGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ClassOfRestrictionGUID"; }
            return rtnVal;
        }

        public string FnClassOfRestrictionGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "ClassOfRestrictionGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ClassOfRestrictionGUID_CAIRS"; }
            return rtnVal;
        }

        public string FnClassOfRestrictionDataGUID(bool includeTableName = false)
        {
            string rtnVal = "ClassOfRestrictionDataGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ClassOfRestrictionDataGUID"; }
            return rtnVal;
        }

        public string FnClassOfRestrictionDataGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "ClassOfRestrictionDataGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ClassOfRestrictionDataGUID_CAIRS"; }
            return rtnVal;
        }

        public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false)
        {
            string rtnVal = "ClassOfRestrictionVoiceGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ClassOfRestrictionVoiceGUID"; }
            return rtnVal;
        }

        public string FnClassOfRestrictionVoiceGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "ClassOfRestrictionVoiceGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ClassOfRestrictionVoiceGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Here the group number sits inside the name, before GUID: "SwitchSpeedDialGroup1GUID". In
        /// Set_Misc_1, by contrast, the number ends the name. Only groups 1 and 2 have methods.
        /// </summary>
        public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false)
        {
            string rtnVal = "SwitchSpeedDialGroup1GUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SwitchSpeedDialGroup1GUID"; }
            return rtnVal;
        }

        public string FnSwitchSpeedDialGroup1GUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SwitchSpeedDialGroup1GUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SwitchSpeedDialGroup1GUID_CAIRS"; }
            return rtnVal;
        }

        public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false)
        {
            string rtnVal = "SwitchSpeedDialGroup2GUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SwitchSpeedDialGroup2GUID"; }
            return rtnVal;
        }

        public string FnSwitchSpeedDialGroup2GUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SwitchSpeedDialGroup2GUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SwitchSpeedDialGroup2GUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Customer_Group and Customer_SubGroup differ by the Sub part. Note the capital G inside
        /// "SubGroup", which must be kept exactly.
        /// </summary>
        public string FnCustomerGroup(bool includeTableName = false)
        {
            string rtnVal = "Customer_Group";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Customer_Group"; }
            return rtnVal;
        }

        public string FnCustomerGroupCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Customer_Group_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Customer_Group_CAIRS"; }
            return rtnVal;
        }

        public string FnCustomerSubGroup(bool includeTableName = false)
        {
            string rtnVal = "Customer_SubGroup";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Customer_SubGroup"; }
            return rtnVal;
        }

        public string FnCustomerSubGroupCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Customer_SubGroup_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Customer_SubGroup_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// For CXGRP, the method name is the column name with Fn in front. The twin method
        /// FnCXGRPCAIRS returns "CXGRP_CAIRS", adding the underscore that the method name leaves
        /// out.
        /// </summary>
        public string FnCXGRP(bool includeTableName = false)
        {
            string rtnVal = "CXGRP";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.CXGRP"; }
            return rtnVal;
        }

        public string FnCXGRPCAIRS(bool includeTableName = false)
        {
            string rtnVal = "CXGRP_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.CXGRP_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// RAX follows the same all-capitals form: "RAX" bare, "ConfSetSyncNonLines.RAX" qualified.
        /// </summary>
        public string FnRAX(bool includeTableName = false)
        {
            string rtnVal = "RAX";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.RAX"; }
            return rtnVal;
        }

        public string FnRAXCAIRS(bool includeTableName = false)
        {
            string rtnVal = "RAX_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.RAX_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Ring_Type is an ordinary underscored pair. The twin is "Ring_Type_CAIRS".
        /// </summary>
        public string FnRingType(bool includeTableName = false)
        {
            string rtnVal = "Ring_Type";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Ring_Type"; }
            return rtnVal;
        }

        public string FnRingTypeCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Ring_Type_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Ring_Type_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns the column name "Password" or "ConfSetSyncNonLines.Password", never any stored
        /// value. This class reads no data.
        /// </summary>
        public string FnPassword(bool includeTableName = false)
        {
            string rtnVal = "Password";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Password"; }
            return rtnVal;
        }

        public string FnPasswordCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Password_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Password_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Profile and FeaturePackageGUID below are separate columns. FnProfileCAIRS() gives
        /// "Profile_CAIRS".
        /// </summary>
        public string FnProfile(bool includeTableName = false)
        {
            string rtnVal = "Profile";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Profile"; }
            return rtnVal;
        }

        public string FnProfileCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Profile_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Profile_CAIRS"; }
            return rtnVal;
        }

        public string FnFeaturePackageGUID(bool includeTableName = false)
        {
            string rtnVal = "FeaturePackageGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.FeaturePackageGUID"; }
            return rtnVal;
        }

        public string FnFeaturePackageGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "FeaturePackageGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.FeaturePackageGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// ILNATT and Zone are single-token names, so the bare column equals the method name
        /// without Fn. The twins add _CAIRS.
        /// </summary>
        public string FnILNATT(bool includeTableName = false)
        {
            string rtnVal = "ILNATT";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ILNATT"; }
            return rtnVal;
        }

        public string FnILNATTCAIRS(bool includeTableName = false)
        {
            string rtnVal = "ILNATT_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.ILNATT_CAIRS"; }
            return rtnVal;
        }

        public string FnZone(bool includeTableName = false)
        {
            string rtnVal = "Zone";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Zone"; }
            return rtnVal;
        }

        public string FnZoneCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Zone_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Zone_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "Key_Dial_Tone_Feature". The method name runs all four words together, while the
        /// column separates them with underscores.
        /// </summary>
        public string FnKeyDialToneFeature(bool includeTableName = false)
        {
            string rtnVal = "Key_Dial_Tone_Feature";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Key_Dial_Tone_Feature"; }
            return rtnVal;
        }

        public string FnKeyDialToneFeatureCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Key_Dial_Tone_Feature_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Key_Dial_Tone_Feature_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// COSNameGUID and CORNameGUID are separate from ClassOfServiceGUID and
        /// ClassOfRestrictionGUID above. The short and spelled-out names both exist as distinct
        /// columns.
        /// </summary>
        public string FnCOSNameGUID(bool includeTableName = false)
        {
            string rtnVal = "COSNameGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.COSNameGUID"; }
            return rtnVal;
        }

        public string FnCOSNameGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "COSNameGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.COSNameGUID_CAIRS"; }
            return rtnVal;
        }

        public string FnCORNameGUID(bool includeTableName = false)
        {
            string rtnVal = "CORNameGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.CORNameGUID"; }
            return rtnVal;
        }

        public string FnCORNameGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "CORNameGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.CORNameGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Hunt is a different column from Switch_Hunt_Group further down. FnHunt(true) gives
        /// "ConfSetSyncNonLines.Hunt".
        /// </summary>
        public string FnHunt(bool includeTableName = false)
        {
            string rtnVal = "Hunt";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Hunt"; }
            return rtnVal;
        }

        public string FnHuntCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Hunt_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Hunt_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Opens the SIP_ group. Each column in it keeps the SIP_ prefix followed by underscored
        /// words, so FnSIPClientType returns "SIP_Client_Type".
        /// </summary>
        public string FnSIPClientType(bool includeTableName = false)
        {
            string rtnVal = "SIP_Client_Type";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Client_Type"; }
            return rtnVal;
        }

        public string FnSIPClientTypeCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SIP_Client_Type_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Client_Type_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// FnSIPEPName returns "SIP_EP_Name", with the underscores between SIP, EP and Name present
        /// only in the column.
        /// </summary>
        public string FnSIPEPName(bool includeTableName = false)
        {
            string rtnVal = "SIP_EP_Name";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_EP_Name"; }
            return rtnVal;
        }

        public string FnSIPEPNameCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SIP_EP_Name_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_EP_Name_CAIRS"; }
            return rtnVal;
        }

        public string FnSIPVMGName(bool includeTableName = false)
        {
            string rtnVal = "SIP_VMG_Name";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_VMG_Name"; }
            return rtnVal;
        }

        public string FnSIPVMGNameCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SIP_VMG_Name_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_VMG_Name_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// SIP_DN and SIP_Group_DN are separate columns. FnSIPDN(true) gives
        /// "ConfSetSyncNonLines.SIP_DN".
        /// </summary>
        public string FnSIPDN(bool includeTableName = false)
        {
            string rtnVal = "SIP_DN";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_DN"; }
            return rtnVal;
        }

        public string FnSIPDNCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SIP_DN_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_DN_CAIRS"; }
            return rtnVal;
        }

        public string FnSIPTimeZone(bool includeTableName = false)
        {
            string rtnVal = "SIP_Time_Zone";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Time_Zone"; }
            return rtnVal;
        }

        public string FnSIPTimeZoneCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SIP_Time_Zone_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Time_Zone_CAIRS"; }
            return rtnVal;
        }

        public string FnSIPLocation(bool includeTableName = false)
        {
            string rtnVal = "SIP_Location";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Location"; }
            return rtnVal;
        }

        public string FnSIPLocationCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SIP_Location_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Location_CAIRS"; }
            return rtnVal;
        }

        public string FnSIPPackage(bool includeTableName = false)
        {
            string rtnVal = "SIP_Package";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Package"; }
            return rtnVal;
        }

        public string FnSIPPackageCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SIP_Package_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Package_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "SIP_URI". The qualified twin is "ConfSetSyncNonLines.SIP_URI_CAIRS".
        /// </summary>
        public string FnSIPURI(bool includeTableName = false)
        {
            string rtnVal = "SIP_URI";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_URI"; }
            return rtnVal;
        }

        public string FnSIPURICAIRS(bool includeTableName = false)
        {
            string rtnVal = "SIP_URI_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_URI_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// The method spells SubDomain as one word, but the column splits it into "SIP_Sub_Domain".
        /// </summary>
        public string FnSIPSubDomain(bool includeTableName = false)
        {
            string rtnVal = "SIP_Sub_Domain";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Sub_Domain"; }
            return rtnVal;
        }

        public string FnSIPSubDomainCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SIP_Sub_Domain_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Sub_Domain_CAIRS"; }
            return rtnVal;
        }

        public string FnSIPGroupDN(bool includeTableName = false)
        {
            string rtnVal = "SIP_Group_DN";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Group_DN"; }
            return rtnVal;
        }

        public string FnSIPGroupDNCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SIP_Group_DN_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Group_DN_CAIRS"; }
            return rtnVal;
        }

        public string FnSIPGroupType(bool includeTableName = false)
        {
            string rtnVal = "SIP_Group_Type";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Group_Type"; }
            return rtnVal;
        }

        public string FnSIPGroupTypeCAIRS(bool includeTableName = false)
        {
            string rtnVal = "SIP_Group_Type_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.SIP_Group_Type_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "CICM_User"; Enterprise below is a plain single-word pair.
        /// </summary>
        public string FnCICMUser(bool includeTableName = false)
        {
            string rtnVal = "CICM_User";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.CICM_User"; }
            return rtnVal;
        }

        public string FnCICMUserCAIRS(bool includeTableName = false)
        {
            string rtnVal = "CICM_User_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.CICM_User_CAIRS"; }
            return rtnVal;
        }

        public string FnEnterprise(bool includeTableName = false)
        {
            string rtnVal = "Enterprise";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Enterprise"; }
            return rtnVal;
        }

        public string FnEnterpriseCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Enterprise_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Enterprise_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// LineClassCodeGUID and DataLineClassCodeGUID are separate columns, and both are distinct
        /// from the LCC pair further down.
        /// </summary>
        public string FnLineClassCodeGUID(bool includeTableName = false)
        {
            string rtnVal = "LineClassCodeGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.LineClassCodeGUID"; }
            return rtnVal;
        }

        public string FnLineClassCodeGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "LineClassCodeGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.LineClassCodeGUID_CAIRS"; }
            return rtnVal;
        }

        public string FnDataLineClassCodeGUID(bool includeTableName = false)
        {
            string rtnVal = "DataLineClassCodeGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.DataLineClassCodeGUID"; }
            return rtnVal;
        }

        public string FnDataLineClassCodeGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "DataLineClassCodeGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.DataLineClassCodeGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Returns "Switch_Hunt_Group", which is not the same column as Hunt.
        /// </summary>
        public string FnSwitchHuntGroup(bool includeTableName = false)
        {
            string rtnVal = "Switch_Hunt_Group";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Switch_Hunt_Group"; }
            return rtnVal;
        }

        public string FnSwitchHuntGroupCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Switch_Hunt_Group_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Switch_Hunt_Group_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// A run of short upper-case columns starts here: LHK, FDN, DES, LNRS, LPK, RCO, AST and
        /// IAPG. Each is named exactly as its method after Fn, and each has a _CAIRS twin.
        /// </summary>
        public string FnLHK(bool includeTableName = false)
        {
            string rtnVal = "LHK";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.LHK"; }
            return rtnVal;
        }

        public string FnLHKCAIRS(bool includeTableName = false)
        {
            string rtnVal = "LHK_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.LHK_CAIRS"; }
            return rtnVal;
        }

        public string FnFDN(bool includeTableName = false)
        {
            string rtnVal = "FDN";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.FDN"; }
            return rtnVal;
        }

        public string FnFDNCAIRS(bool includeTableName = false)
        {
            string rtnVal = "FDN_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.FDN_CAIRS"; }
            return rtnVal;
        }

        public string FnDES(bool includeTableName = false)
        {
            string rtnVal = "DES";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.DES"; }
            return rtnVal;
        }

        public string FnDESCAIRS(bool includeTableName = false)
        {
            string rtnVal = "DES_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.DES_CAIRS"; }
            return rtnVal;
        }

        public string FnLNRS(bool includeTableName = false)
        {
            string rtnVal = "LNRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.LNRS"; }
            return rtnVal;
        }

        public string FnLNRSCAIRS(bool includeTableName = false)
        {
            string rtnVal = "LNRS_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.LNRS_CAIRS"; }
            return rtnVal;
        }

        public string FnLPK(bool includeTableName = false)
        {
            string rtnVal = "LPK";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.LPK"; }
            return rtnVal;
        }

        public string FnLPKCAIRS(bool includeTableName = false)
        {
            string rtnVal = "LPK_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.LPK_CAIRS"; }
            return rtnVal;
        }

        public string FnRCO(bool includeTableName = false)
        {
            string rtnVal = "RCO";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.RCO"; }
            return rtnVal;
        }

        public string FnRCOCAIRS(bool includeTableName = false)
        {
            string rtnVal = "RCO_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.RCO_CAIRS"; }
            return rtnVal;
        }

        public string FnAST(bool includeTableName = false)
        {
            string rtnVal = "AST";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.AST"; }
            return rtnVal;
        }

        public string FnASTCAIRS(bool includeTableName = false)
        {
            string rtnVal = "AST_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.AST_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// IAPG ends that run. FnIAPGCAIRS(true) gives "ConfSetSyncNonLines.IAPG_CAIRS".
        /// </summary>
        public string FnIAPG(bool includeTableName = false)
        {
            string rtnVal = "IAPG";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.IAPG"; }
            return rtnVal;
        }

        public string FnIAPGCAIRS(bool includeTableName = false)
        {
            string rtnVal = "IAPG_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.IAPG_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// VoiceMail has no underscore between its words, unlike most multi-word columns here.
        /// </summary>
        public string FnVoiceMail(bool includeTableName = false)
        {
            string rtnVal = "VoiceMail";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.VoiceMail"; }
            return rtnVal;
        }

        public string FnVoiceMailCAIRS(bool includeTableName = false)
        {
            string rtnVal = "VoiceMail_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.VoiceMail_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// CallPickUpGroupMemberGUID and CallPickUpGroupGUID below are two columns. One carries the
        /// Member part and one does not, so check which the query needs.
        /// </summary>
        public string FnCallPickUpGroupMemberGUID(bool includeTableName = false)
        {
            string rtnVal = "CallPickUpGroupMemberGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.CallPickUpGroupMemberGUID"; }
            return rtnVal;
        }

        public string FnCallPickUpGroupMemberGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "CallPickUpGroupMemberGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.CallPickUpGroupMemberGUID_CAIRS"; }
            return rtnVal;
        }

        public string FnCallPickUpGroupGUID(bool includeTableName = false)
        {
            string rtnVal = "CallPickUpGroupGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.CallPickUpGroupGUID"; }
            return rtnVal;
        }

        public string FnCallPickUpGroupGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "CallPickUpGroupGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.CallPickUpGroupGUID_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// CPU_Options is distinct from the plain Options column further down. Both have their own
        /// pairs.
        /// </summary>
        public string FnCPUOptions(bool includeTableName = false)
        {
            string rtnVal = "CPU_Options";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.CPU_Options"; }
            return rtnVal;
        }

        public string FnCPUOptionsCAIRS(bool includeTableName = false)
        {
            string rtnVal = "CPU_Options_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.CPU_Options_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// The Intercom columns mirror the CallPickUp pair: IntercomGroupMemberGUID,
        /// IntercomGroupGUID, then Intercom_Address with underscores.
        /// </summary>
        public string FnIntercomGroupMemberGUID(bool includeTableName = false)
        {
            string rtnVal = "IntercomGroupMemberGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.IntercomGroupMemberGUID"; }
            return rtnVal;
        }

        public string FnIntercomGroupMemberGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "IntercomGroupMemberGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.IntercomGroupMemberGUID_CAIRS"; }
            return rtnVal;
        }

        public string FnIntercomGroupGUID(bool includeTableName = false)
        {
            string rtnVal = "IntercomGroupGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.IntercomGroupGUID"; }
            return rtnVal;
        }

        public string FnIntercomGroupGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "IntercomGroupGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.IntercomGroupGUID_CAIRS"; }
            return rtnVal;
        }

        public string FnIntercomAddress(bool includeTableName = false)
        {
            string rtnVal = "Intercom_Address";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Intercom_Address"; }
            return rtnVal;
        }

        public string FnIntercomAddressCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Intercom_Address_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Intercom_Address_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// AcdGroupGUID keeps the mixed-case "Acd" exactly. The twin is "AcdGroupGUID_CAIRS".
        /// </summary>
        public string FnAcdGroupGUID(bool includeTableName = false)
        {
            string rtnVal = "AcdGroupGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.AcdGroupGUID"; }
            return rtnVal;
        }

        public string FnAcdGroupGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "AcdGroupGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.AcdGroupGUID_CAIRS"; }
            return rtnVal;
        }

        public string FnOptions(bool includeTableName = false)
        {
            string rtnVal = "Options";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Options"; }
            return rtnVal;
        }

        public string FnOptionsCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Options_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Options_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// LCC is a separate column from LineClassCodeGUID. FnLCC(true) gives
        /// "ConfSetSyncNonLines.LCC".
        /// </summary>
        public string FnLCC(bool includeTableName = false)
        {
            string rtnVal = "LCC";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.LCC"; }
            return rtnVal;
        }

        public string FnLCCCAIRS(bool includeTableName = false)
        {
            string rtnVal = "LCC_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.LCC_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Expansion_Module and Expansion_Module_Count are two columns. The count one adds _Count
        /// before any _CAIRS suffix, giving "Expansion_Module_Count_CAIRS".
        /// </summary>
        public string FnExpansionModule(bool includeTableName = false)
        {
            string rtnVal = "Expansion_Module";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Expansion_Module"; }
            return rtnVal;
        }

        public string FnExpansionModuleCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Expansion_Module_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Expansion_Module_CAIRS"; }
            return rtnVal;
        }

        public string FnExpansionModuleCount(bool includeTableName = false)
        {
            string rtnVal = "Expansion_Module_Count";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Expansion_Module_Count"; }
            return rtnVal;
        }

        public string FnExpansionModuleCountCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Expansion_Module_Count_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Expansion_Module_Count_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// BuildingGUID, Floor, Room and Jack follow as four separate pairs. Only the building
        /// column is a GUID-style name.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string rtnVal = "BuildingGUID";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.BuildingGUID"; }
            return rtnVal;
        }

        public string FnBuildingGUIDCAIRS(bool includeTableName = false)
        {
            string rtnVal = "BuildingGUID_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.BuildingGUID_CAIRS"; }
            return rtnVal;
        }

        public string FnFloor(bool includeTableName = false)
        {
            string rtnVal = "Floor";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Floor"; }
            return rtnVal;
        }

        public string FnFloorCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Floor_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Floor_CAIRS"; }
            return rtnVal;
        }

        public string FnRoom(bool includeTableName = false)
        {
            string rtnVal = "Room";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Room"; }
            return rtnVal;
        }

        public string FnRoomCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Room_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Room_CAIRS"; }
            return rtnVal;
        }

        public string FnJack(bool includeTableName = false)
        {
            string rtnVal = "Jack";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Jack"; }
            return rtnVal;
        }

        public string FnJackCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Jack_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Jack_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Connectivity_Misc runs from 1 to 3 only. FnConnectivityMisc1 returns
        /// "Connectivity_Misc_1".
        /// </summary>
        public string FnConnectivityMisc1(bool includeTableName = false)
        {
            string rtnVal = "Connectivity_Misc_1";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Connectivity_Misc_1"; }
            return rtnVal;
        }

        public string FnConnectivityMisc1CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Connectivity_Misc_1_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Connectivity_Misc_1_CAIRS"; }
            return rtnVal;
        }

        public string FnConnectivityMisc2(bool includeTableName = false)
        {
            string rtnVal = "Connectivity_Misc_2";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Connectivity_Misc_2"; }
            return rtnVal;
        }

        public string FnConnectivityMisc2CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Connectivity_Misc_2_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Connectivity_Misc_2_CAIRS"; }
            return rtnVal;
        }

        public string FnConnectivityMisc3(bool includeTableName = false)
        {
            string rtnVal = "Connectivity_Misc_3";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Connectivity_Misc_3"; }
            return rtnVal;
        }

        public string FnConnectivityMisc3CAIRS(bool includeTableName = false)
        {
            string rtnVal = "Connectivity_Misc_3_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Connectivity_Misc_3_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// BFTN is a single upper-case token. Bare "BFTN", qualified "ConfSetSyncNonLines.BFTN".
        /// </summary>
        public string FnBFTN(bool includeTableName = false)
        {
            string rtnVal = "BFTN";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.BFTN"; }
            return rtnVal;
        }

        public string FnBFTNCAIRS(bool includeTableName = false)
        {
            string rtnVal = "BFTN_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.BFTN_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Channel is a plain column, separate from Button_Channel.
        /// </summary>
        public string FnChannel(bool includeTableName = false)
        {
            string rtnVal = "Channel";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Channel"; }
            return rtnVal;
        }

        public string FnChannelCAIRS(bool includeTableName = false)
        {
            string rtnVal = "Channel_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.Channel_CAIRS"; }
            return rtnVal;
        }

        /// <summary>
        /// Last pair: PrimaryExtension has no underscore, unlike Primary_Number_Button, so the two
        /// Primary columns follow different spellings.
        /// </summary>
        public string FnPrimaryExtension(bool includeTableName = false)
        {
            string rtnVal = "PrimaryExtension";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.PrimaryExtension"; }
            return rtnVal;
        }

        /// <summary>
        /// FnPrimaryExtensionCAIRS(true) returns "ConfSetSyncNonLines.PrimaryExtension_CAIRS".
        /// Nothing in the class lists or discovers columns, so a column added to the table is
        /// reachable here only through a new method pair.
        /// </summary>
        public string FnPrimaryExtensionCAIRS(bool includeTableName = false)
        {
            string rtnVal = "PrimaryExtension_CAIRS";
            if (includeTableName) { rtnVal = "ConfSetSyncNonLines.PrimaryExtension_CAIRS"; }
            return rtnVal;
        }

    }
}
