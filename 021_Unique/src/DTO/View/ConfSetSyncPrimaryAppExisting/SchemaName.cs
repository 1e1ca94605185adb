/*
 * Supplies the exact SQL identifiers for the ConfSetSyncPrimaryAppExisting table or view, so
 * query-building code can take column names from one place instead of retyping them. The class
 * keeps no state: each method returns a string literal, and each column method can prefix that
 * literal with the table name and a dot. The first five columns stand alone; from SetMainGUID
 * onward, every column is followed by a twin whose name ends in _CAIRS. The bare form fits
 * single-table statements, and the qualified form separates columns when another table in the same
 * statement uses the same name.
 */
namespace Unique.DTO.View.ConfSetSyncPrimaryAppExisting {
    using Unique.DTO.View.ConfSetSyncPrimaryAppExisting;

    /// <summary>
    /// Has no fields and no constructor logic, so every instance behaves the same and one can be
    /// created for each use. Method names drop the underscores that many column names keep
    /// (FnProcessingState returns "Processing_State"), so read the literal rather than deriving a
    /// column from a method name. The table name is written once in TableOrViewName and again
    /// inside every column method, so a rename means editing all of them together.
    /// </summary>
    public class SchemaName {

        /// <summary>
        /// Returns the bare object name with no schema prefix, brackets or quotes, so the database
        /// resolves it through its default schema.
        /// </summary>
        public string TableOrViewName() {
            return "ConfSetSyncPrimaryAppExisting";
        }
        /// <summary>
        /// With no argument it returns "GUID"; FnGUID(true) returns
        /// "ConfSetSyncPrimaryAppExisting.GUID". The prefix is a literal rather than a call to
        /// TableOrViewName, and nothing is quoted, so the result goes into SQL text exactly as
        /// shown.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            // Starts from the bare column name; the flag below can only add text in front of it
            // and never changes this part.
            string name = "GUID";
            // The prefix and dot are added only when includeTableName is true, so a call with no
            // argument gets the bare name because of the false default.
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            // Each call builds its string again; nothing is cached or kept between calls, so
            // results cannot drift from the literals above.
            return name;
        }
        /// <summary>
        /// Returns "SyncProjectGUID", or "ConfSetSyncPrimaryAppExisting.SyncProjectGUID" when
        /// qualified; like GUID, it has no _CAIRS twin.
        /// </summary>
        public string FnSyncProjectGUID(bool includeTableName = false) {
            string name = "SyncProjectGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// The method name has no underscore, but the column does: the result is
        /// "Processing_State", or "ConfSetSyncPrimaryAppExisting.Processing_State" when qualified.
        /// It has no _CAIRS twin.
        /// </summary>
        public string FnProcessingState(bool includeTableName = false) {
            string name = "Processing_State";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Record_State" with its underscore kept; this is another standalone column with
        /// no _CAIRS counterpart.
        /// </summary>
        public string FnRecordState(bool includeTableName = false) {
            string name = "Record_State";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Status", the last of the five standalone columns; every method after this one
        /// comes in a plain/_CAIRS pair.
        /// </summary>
        public string FnStatus(bool includeTableName = false) {
            string name = "Status";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Starts the paired columns: this returns "SetMainGUID", and the next method returns
        /// "SetMainGUID_CAIRS" for the same field's counterpart.
        /// </summary>
        public string FnSetMainGUID(bool includeTableName = false) {
            string name = "SetMainGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// The _CAIRS suffix sits in the base literal, before any prefix is added, so
        /// FnSetMainGUIDCAIRS(true) yields "ConfSetSyncPrimaryAppExisting.SetMainGUID_CAIRS"; the
        /// suffix never follows the table part.
        /// </summary>
        public string FnSetMainGUIDCAIRS(bool includeTableName = false) {
            string name = "SetMainGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SiteGUID"; its twin just below returns "SiteGUID_CAIRS", and either can be
        /// prefixed with the table name.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false) {
            string name = "SiteGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSiteGUIDCAIRS(bool includeTableName = false) {
            string name = "SiteGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Underscores are kept in the column: "Set_Device_Identifier", and the twin is
        /// "Set_Device_Identifier_CAIRS".
        /// </summary>
        public string FnSetDeviceIdentifier(bool includeTableName = false) {
            string name = "Set_Device_Identifier";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetDeviceIdentifierCAIRS(bool includeTableName = false) {
            string name = "Set_Device_Identifier_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SwitchGUID", or "ConfSetSyncPrimaryAppExisting.SwitchGUID" when qualified; the
        /// next method gives the _CAIRS twin.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false) {
            string name = "SwitchGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSwitchGUIDCAIRS(bool includeTableName = false) {
            string name = "SwitchGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "OrganizationGUID"; pair it with FnOrganizationGUIDCAIRS, which returns
        /// "OrganizationGUID_CAIRS", when both sides of the field are needed.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false) {
            string name = "OrganizationGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnOrganizationGUIDCAIRS(bool includeTableName = false) {
            string name = "OrganizationGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SubscriberGUID" bare or table-prefixed; the twin below appends _CAIRS to the
        /// same literal.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false) {
            string name = "SubscriberGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSubscriberGUIDCAIRS(bool includeTableName = false) {
            string name = "SubscriberGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Note the casing: the column is "TCOGuid" with a lowercase "uid", unlike most GUID
        /// columns here, and the twin is "TCOGuid_CAIRS".
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false) {
            string name = "TCOGuid";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnTCOGuidCAIRS(bool includeTableName = false) {
            string name = "TCOGuid_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SetTemplateGUID"; qualified, it becomes
        /// "ConfSetSyncPrimaryAppExisting.SetTemplateGUID".
        /// </summary>
        public string FnSetTemplateGUID(bool includeTableName = false) {
            string name = "SetTemplateGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetTemplateGUIDCAIRS(bool includeTableName = false) {
            string name = "SetTemplateGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SetTypeGUID"; the twin that follows yields "SetTypeGUID_CAIRS", and it takes
        /// the same flag.
        /// </summary>
        public string FnSetTypeGUID(bool includeTableName = false) {
            string name = "SetTypeGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetTypeGUIDCAIRS(bool includeTableName = false) {
            string name = "SetTypeGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "PortGUID", with "PortGUID_CAIRS" from the next method.
        /// </summary>
        public string FnPortGUID(bool includeTableName = false) {
            string name = "PortGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnPortGUIDCAIRS(bool includeTableName = false) {
            string name = "PortGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "PortDescription" with no underscore, so it matches the method name; the twin is
        /// "PortDescription_CAIRS".
        /// </summary>
        public string FnPortDescription(bool includeTableName = false) {
            string name = "PortDescription";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnPortDescriptionCAIRS(bool includeTableName = false) {
            string name = "PortDescription_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "FeatureKeyMapGUID"; passing true gives
        /// "ConfSetSyncPrimaryAppExisting.FeatureKeyMapGUID".
        /// </summary>
        public string FnFeatureKeyMapGUID(bool includeTableName = false) {
            string name = "FeatureKeyMapGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnFeatureKeyMapGUIDCAIRS(bool includeTableName = false) {
            string name = "FeatureKeyMapGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// The column keeps both underscores: "Trouble_Restoration_Priority". Do not confuse it
        /// with FnTroublePriority further down, which returns "Trouble_Priority".
        /// </summary>
        public string FnTroubleRestorationPriority(bool includeTableName = false) {
            string name = "Trouble_Restoration_Priority";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnTroubleRestorationPriorityCAIRS(bool includeTableName = false) {
            string name = "Trouble_Restoration_Priority_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "IP_Address", while the method name is FnIPAddress; the twin returns
        /// "IP_Address_CAIRS".
        /// </summary>
        public string FnIPAddress(bool includeTableName = false) {
            string name = "IP_Address";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnIPAddressCAIRS(bool includeTableName = false) {
            string name = "IP_Address_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "MAC_Address"; FnMACAddressCAIRS(true) returns
        /// "ConfSetSyncPrimaryAppExisting.MAC_Address_CAIRS".
        /// </summary>
        public string FnMACAddress(bool includeTableName = false) {
            string name = "MAC_Address";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnMACAddressCAIRS(bool includeTableName = false) {
            string name = "MAC_Address_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Opens a numbered run from Set_Misc_1 to Set_Misc_20, each with a _CAIRS twin; this one
        /// returns "Set_Misc_1".
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false) {
            string name = "Set_Misc_1";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc1CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_1_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_2"; the number is not zero-padded, so sorting these names as text puts
        /// "Set_Misc_10" before "Set_Misc_2".
        /// </summary>
        public string FnSetMisc2(bool includeTableName = false) {
            string name = "Set_Misc_2";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc2CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_2_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_3", and the twin returns "Set_Misc_3_CAIRS".
        /// </summary>
        public string FnSetMisc3(bool includeTableName = false) {
            string name = "Set_Misc_3";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc3CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_3_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_4"; qualified, it is "ConfSetSyncPrimaryAppExisting.Set_Misc_4".
        /// </summary>
        public string FnSetMisc4(bool includeTableName = false) {
            string name = "Set_Misc_4";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc4CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_4_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_5"; the digit follows an underscore in the column but follows Misc
        /// directly in the method name.
        /// </summary>
        public string FnSetMisc5(bool includeTableName = false) {
            string name = "Set_Misc_5";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc5CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_5_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_6", paired with "Set_Misc_6_CAIRS" from the next method.
        /// </summary>
        public string FnSetMisc6(bool includeTableName = false) {
            string name = "Set_Misc_6";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc6CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_6_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_7"; the twin places _CAIRS after the digit, giving "Set_Misc_7_CAIRS".
        /// </summary>
        public string FnSetMisc7(bool includeTableName = false) {
            string name = "Set_Misc_7";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc7CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_7_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_8", bare or prefixed with the table name and a dot.
        /// </summary>
        public string FnSetMisc8(bool includeTableName = false) {
            string name = "Set_Misc_8";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc8CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_8_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_9", the last single-digit entry in the run.
        /// </summary>
        public string FnSetMisc9(bool includeTableName = false) {
            string name = "Set_Misc_9";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc9CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_9_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_10"; a two-digit suffix adds no padding or separator beyond the one
        /// underscore.
        /// </summary>
        public string FnSetMisc10(bool includeTableName = false) {
            string name = "Set_Misc_10";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc10CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_10_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_11", and its twin returns "Set_Misc_11_CAIRS".
        /// </summary>
        public string FnSetMisc11(bool includeTableName = false) {
            string name = "Set_Misc_11";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc11CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_11_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_12"; qualified, it is "ConfSetSyncPrimaryAppExisting.Set_Misc_12".
        /// </summary>
        public string FnSetMisc12(bool includeTableName = false) {
            string name = "Set_Misc_12";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc12CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_12_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_13", with the _CAIRS twin just below.
        /// </summary>
        public string FnSetMisc13(bool includeTableName = false) {
            string name = "Set_Misc_13";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc13CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_13_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_14"; the pattern matches the rest of the run, so only the digits
        /// change.
        /// </summary>
        public string FnSetMisc14(bool includeTableName = false) {
            string name = "Set_Misc_14";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc14CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_14_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_15", paired with "Set_Misc_15_CAIRS".
        /// </summary>
        public string FnSetMisc15(bool includeTableName = false) {
            string name = "Set_Misc_15";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc15CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_15_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_16" bare, or table-prefixed when true is passed.
        /// </summary>
        public string FnSetMisc16(bool includeTableName = false) {
            string name = "Set_Misc_16";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc16CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_16_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_17"; the twin returns "Set_Misc_17_CAIRS".
        /// </summary>
        public string FnSetMisc17(bool includeTableName = false) {
            string name = "Set_Misc_17";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc17CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_17_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_18", with the same flag behavior as every other column method.
        /// </summary>
        public string FnSetMisc18(bool includeTableName = false) {
            string name = "Set_Misc_18";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc18CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_18_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_19"; its twin follows directly.
        /// </summary>
        public string FnSetMisc19(bool includeTableName = false) {
            string name = "Set_Misc_19";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc19CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_19_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Misc_20", the last numbered Set_Misc column; the next numbered run is
        /// Directory_Misc, which stops at 10.
        /// </summary>
        public string FnSetMisc20(bool includeTableName = false) {
            string name = "Set_Misc_20";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetMisc20CAIRS(bool includeTableName = false) {
            string name = "Set_Misc_20_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Set_Name_In_Switch", and FnSetNameInSwitchCAIRS returns
        /// "Set_Name_In_Switch_CAIRS".
        /// </summary>
        public string FnSetNameInSwitch(bool includeTableName = false) {
            string name = "Set_Name_In_Switch";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetNameInSwitchCAIRS(bool includeTableName = false) {
            string name = "Set_Name_In_Switch_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Hybrid_Digital"; qualified, it is
        /// "ConfSetSyncPrimaryAppExisting.Hybrid_Digital".
        /// </summary>
        public string FnHybridDigital(bool includeTableName = false) {
            string name = "Hybrid_Digital";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnHybridDigitalCAIRS(bool includeTableName = false) {
            string name = "Hybrid_Digital_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Primary_Number_Button", with an underscore between each word, unlike the method
        /// name.
        /// </summary>
        public string FnPrimaryNumberButton(bool includeTableName = false) {
            string name = "Primary_Number_Button";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnPrimaryNumberButtonCAIRS(bool includeTableName = false) {
            string name = "Primary_Number_Button_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Coverage_Path_1"; the number is joined by an underscore, matching the Misc
        /// columns.
        /// </summary>
        public string FnCoveragePath1(bool includeTableName = false) {
            string name = "Coverage_Path_1";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnCoveragePath1CAIRS(bool includeTableName = false) {
            string name = "Coverage_Path_1_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Coverage_Path_2", paired with "Coverage_Path_2_CAIRS".
        /// </summary>
        public string FnCoveragePath2(bool includeTableName = false) {
            string name = "Coverage_Path_2";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnCoveragePath2CAIRS(bool includeTableName = false) {
            string name = "Coverage_Path_2_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "EmergencyResponseLocationGUID", the longest unbroken column name here; the twin
        /// adds _CAIRS.
        /// </summary>
        public string FnEmergencyResponseLocationGUID(bool includeTableName = false) {
            string name = "EmergencyResponseLocationGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnEmergencyResponseLocationGUIDCAIRS(bool includeTableName = false) {
            string name = "EmergencyResponseLocationGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SetButtonGUID". This is a separate column from "SetGUID" two methods below, so
        /// pick the method by its literal.
        /// </summary>
        public string FnSetButtonGUID(bool includeTableName = false) {
            string name = "SetButtonGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetButtonGUIDCAIRS(bool includeTableName = false) {
            string name = "SetButtonGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SetGUID"; FnSetGUIDCAIRS(true) gives
        /// "ConfSetSyncPrimaryAppExisting.SetGUID_CAIRS".
        /// </summary>
        public string FnSetGUID(bool includeTableName = false) {
            string name = "SetGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSetGUIDCAIRS(bool includeTableName = false) {
            string name = "SetGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Button_Number"; the twin returns "Button_Number_CAIRS".
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false) {
            string name = "Button_Number";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnButtonNumberCAIRS(bool includeTableName = false) {
            string name = "Button_Number_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Button_Type", bare or table-prefixed.
        /// </summary>
        public string FnButtonType(bool includeTableName = false) {
            string name = "Button_Type";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnButtonTypeCAIRS(bool includeTableName = false) {
            string name = "Button_Type_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Button_Channel". This is distinct from the plain "Channel" column near the end,
        /// which FnChannel returns.
        /// </summary>
        public string FnButtonChannel(bool includeTableName = false) {
            string name = "Button_Channel";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnButtonChannelCAIRS(bool includeTableName = false) {
            string name = "Button_Channel_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "DirectoryLineGUID"; qualified, it is
        /// "ConfSetSyncPrimaryAppExisting.DirectoryLineGUID".
        /// </summary>
        public string FnDirectoryLineGUID(bool includeTableName = false) {
            string name = "DirectoryLineGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirectoryLineGUIDCAIRS(bool includeTableName = false) {
            string name = "DirectoryLineGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "NumberPlanListingGUID", with "NumberPlanListingGUID_CAIRS" from the next
        /// method.
        /// </summary>
        public string FnNumberPlanListingGUID(bool includeTableName = false) {
            string name = "NumberPlanListingGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnNumberPlanListingGUIDCAIRS(bool includeTableName = false) {
            string name = "NumberPlanListingGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "PrimaryDirectoryLineListingGUID"; the twin appends _CAIRS to this whole
        /// literal.
        /// </summary>
        public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false) {
            string name = "PrimaryDirectoryLineListingGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnPrimaryDirectoryLineListingGUIDCAIRS(bool includeTableName = false) {
            string name = "PrimaryDirectoryLineListingGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "DirLinePropsGUID". This is a different column from
        /// "DirectoryLinePropertiesGUID", which FnDirectoryLinePropertiesGUID returns further down.
        /// </summary>
        public string FnDirLinePropsGUID(bool includeTableName = false) {
            string name = "DirLinePropsGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirLinePropsGUIDCAIRS(bool includeTableName = false) {
            string name = "DirLinePropsGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Trouble_Priority", the shorter of the two trouble-priority columns; its twin is
        /// "Trouble_Priority_CAIRS".
        /// </summary>
        public string FnTroublePriority(bool includeTableName = false) {
            string name = "Trouble_Priority";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnTroublePriorityCAIRS(bool includeTableName = false) {
            string name = "Trouble_Priority_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Yearly_Audit_Date"; only the name is supplied, and nothing here formats or
        /// converts date values.
        /// </summary>
        public string FnYearlyAuditDate(bool includeTableName = false) {
            string name = "Yearly_Audit_Date";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnYearlyAuditDateCAIRS(bool includeTableName = false) {
            string name = "Yearly_Audit_Date_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Install_Date", and the twin returns "Install_Date_CAIRS".
        /// </summary>
        public string FnInstallDate(bool includeTableName = false) {
            string name = "Install_Date";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnInstallDateCAIRS(bool includeTableName = false) {
            string name = "Install_Date_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Personnel"; with true, it is "ConfSetSyncPrimaryAppExisting.Personnel".
        /// </summary>
        public string FnPersonnel(bool includeTableName = false) {
            string name = "Personnel";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnPersonnelCAIRS(bool includeTableName = false) {
            string name = "Personnel_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Job_Description", with the paired _CAIRS column just below.
        /// </summary>
        public string FnJobDescription(bool includeTableName = false) {
            string name = "Job_Description";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnJobDescriptionCAIRS(bool includeTableName = false) {
            string name = "Job_Description_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Office_Symbol"; the twin returns "Office_Symbol_CAIRS".
        /// </summary>
        public string FnOfficeSymbol(bool includeTableName = false) {
            string name = "Office_Symbol";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnOfficeSymbolCAIRS(bool includeTableName = false) {
            string name = "Office_Symbol_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Contact_Phone_Number" as a column name only; no phone value passes through this
        /// class.
        /// </summary>
        public string FnContactPhoneNumber(bool includeTableName = false) {
            string name = "Contact_Phone_Number";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnContactPhoneNumberCAIRS(bool includeTableName = false) {
            string name = "Contact_Phone_Number_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Key_Word", split by an underscore, although the method name runs the words
        /// together.
        /// </summary>
        public string FnKeyWord(bool includeTableName = false) {
            string name = "Key_Word";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnKeyWordCAIRS(bool includeTableName = false) {
            string name = "Key_Word_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Public_Display_Name"; this and the next two methods name three separate
        /// display-name columns.
        /// </summary>
        public string FnPublicDisplayName(bool includeTableName = false) {
            string name = "Public_Display_Name";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnPublicDisplayNameCAIRS(bool includeTableName = false) {
            string name = "Public_Display_Name_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Private_Display_Name", paired with "Private_Display_Name_CAIRS".
        /// </summary>
        public string FnPrivateDisplayName(bool includeTableName = false) {
            string name = "Private_Display_Name";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnPrivateDisplayNameCAIRS(bool includeTableName = false) {
            string name = "Private_Display_Name_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Long_Display_Name"; qualified, it is
        /// "ConfSetSyncPrimaryAppExisting.Long_Display_Name".
        /// </summary>
        public string FnLongDisplayName(bool includeTableName = false) {
            string name = "Long_Display_Name";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnLongDisplayNameCAIRS(bool includeTableName = false) {
            string name = "Long_Display_Name_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Publishing"; the twin returns "Publishing_CAIRS".
        /// </summary>
        public string FnPublishing(bool includeTableName = false) {
            string name = "Publishing";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnPublishingCAIRS(bool includeTableName = false) {
            string name = "Publishing_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Alt_Number", with an underscore even though the method is FnAltNumber.
        /// </summary>
        public string FnAltNumber(bool includeTableName = false) {
            string name = "Alt_Number";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnAltNumberCAIRS(bool includeTableName = false) {
            string name = "Alt_Number_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Opens the Directory_Misc run, 1 through 10; this returns "Directory_Misc_1".
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false) {
            string name = "Directory_Misc_1";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirectoryMisc1CAIRS(bool includeTableName = false) {
            string name = "Directory_Misc_1_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Directory_Misc_2"; as with Set_Misc, the digits are not padded.
        /// </summary>
        public string FnDirectoryMisc2(bool includeTableName = false) {
            string name = "Directory_Misc_2";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirectoryMisc2CAIRS(bool includeTableName = false) {
            string name = "Directory_Misc_2_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Directory_Misc_3", and the twin returns "Directory_Misc_3_CAIRS".
        /// </summary>
        public string FnDirectoryMisc3(bool includeTableName = false) {
            string name = "Directory_Misc_3";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirectoryMisc3CAIRS(bool includeTableName = false) {
            string name = "Directory_Misc_3_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Directory_Misc_4", bare or prefixed with the table name.
        /// </summary>
        public string FnDirectoryMisc4(bool includeTableName = false) {
            string name = "Directory_Misc_4";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirectoryMisc4CAIRS(bool includeTableName = false) {
            string name = "Directory_Misc_4_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Directory_Misc_5"; its _CAIRS counterpart follows.
        /// </summary>
        public string FnDirectoryMisc5(bool includeTableName = false) {
            string name = "Directory_Misc_5";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirectoryMisc5CAIRS(bool includeTableName = false) {
            string name = "Directory_Misc_5_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Directory_Misc_6"; qualified, it is
        /// "ConfSetSyncPrimaryAppExisting.Directory_Misc_6".
        /// </summary>
        public string FnDirectoryMisc6(bool includeTableName = false) {
            string name = "Directory_Misc_6";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirectoryMisc6CAIRS(bool includeTableName = false) {
            string name = "Directory_Misc_6_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Directory_Misc_7", paired with "Directory_Misc_7_CAIRS".
        /// </summary>
        public string FnDirectoryMisc7(bool includeTableName = false) {
            string name = "Directory_Misc_7";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirectoryMisc7CAIRS(bool includeTableName = false) {
            string name = "Directory_Misc_7_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Directory_Misc_8"; only the trailing number differs from its neighbors.
        /// </summary>
        public string FnDirectoryMisc8(bool includeTableName = false) {
            string name = "Directory_Misc_8";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirectoryMisc8CAIRS(bool includeTableName = false) {
            string name = "Directory_Misc_8_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Directory_Misc_9", the last single-digit Directory_Misc column.
        /// </summary>
        public string FnDirectoryMisc9(bool includeTableName = false) {
            string name = "Directory_Misc_9";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirectoryMisc9CAIRS(bool includeTableName = false) {
            string name = "Directory_Misc_9_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Directory_Misc_10", which ends this run; no Directory_Misc_11 method exists in
        /// the class.
        /// </summary>
        public string FnDirectoryMisc10(bool includeTableName = false) {
            string name = "Directory_Misc_10";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirectoryMisc10CAIRS(bool includeTableName = false) {
            string name = "Directory_Misc_10_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Call_Appearance_Number"; the twin returns "Call_Appearance_Number_CAIRS".
        /// </summary>
        public string FnCallAppearanceNumber(bool includeTableName = false) {
            string name = "Call_Appearance_Number";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnCallAppearanceNumberCAIRS(bool includeTableName = false) {
            string name = "Call_Appearance_Number_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Active_Or_Suspended"; only the column name is given here, and the values stored
        /// in it are not defined by this class.
        /// </summary>
        public string FnActiveOrSuspended(bool includeTableName = false) {
            string name = "Active_Or_Suspended";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnActiveOrSuspendedCAIRS(bool includeTableName = false) {
            string name = "Active_Or_Suspended_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "DirectoryLinePropertiesGUID". This is separate from the "DirLinePropsGUID"
        /// column above, so the two names are not interchangeable.
        /// </summary>
        public string FnDirectoryLinePropertiesGUID(bool includeTableName = false) {
            string name = "DirectoryLinePropertiesGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDirectoryLinePropertiesGUIDCAIRS(bool includeTableName = false) {
            string name = "DirectoryLinePropertiesGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "ClassOfServiceGUID", the first of three class-of-service columns: general, Data
        /// and Voice.
        /// </summary>
        public string FnClassOfServiceGUID(bool includeTableName = false) {
            string name = "ClassOfServiceGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnClassOfServiceGUIDCAIRS(bool includeTableName = false) {
            string name = "ClassOfServiceGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "ClassOfServiceDataGUID"; the Data variant puts "Data" before "GUID", and the
        /// twin appends _CAIRS.
        /// </summary>
        public string FnClassOfServiceDataGUID(bool includeTableName = false) {
            string name = "ClassOfServiceDataGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnClassOfServiceDataGUIDCAIRS(bool includeTableName = false) {
            string name = "ClassOfServiceDataGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "ClassOfServiceVoiceGUID", with "ClassOfServiceVoiceGUID_CAIRS" from the next
        /// method.
        /// </summary>
        public string FnClassOfServiceVoiceGUID(bool includeTableName = false) {
            string name = "ClassOfServiceVoiceGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnClassOfServiceVoiceGUIDCAIRS(bool includeTableName = false) {
            string name = "ClassOfServiceVoiceGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "ClassOfRestrictionGUID", which opens a general/Data/Voice trio that mirrors the
        /// class-of-service columns above.
        /// </summary>
        public string FnClassOfRestrictionGUID(bool includeTableName = false) {
            string name = "ClassOfRestrictionGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnClassOfRestrictionGUIDCAIRS(bool includeTableName = false) {
            string name = "ClassOfRestrictionGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "ClassOfRestrictionDataGUID"; qualified, it is
        /// "ConfSetSyncPrimaryAppExisting.ClassOfRestrictionDataGUID".
        /// </summary>
        public string FnClassOfRestrictionDataGUID(bool includeTableName = false) {
            string name = "ClassOfRestrictionDataGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnClassOfRestrictionDataGUIDCAIRS(bool includeTableName = false) {
            string name = "ClassOfRestrictionDataGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "ClassOfRestrictionVoiceGUID", paired with its _CAIRS twin.
        /// </summary>
        public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false) {
            string name = "ClassOfRestrictionVoiceGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnClassOfRestrictionVoiceGUIDCAIRS(bool includeTableName = false) {
            string name = "ClassOfRestrictionVoiceGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// The group number sits in the middle of the name: "SwitchSpeedDialGroup1GUID", with no
        /// underscore before the digit.
        /// </summary>
        public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false) {
            string name = "SwitchSpeedDialGroup1GUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSwitchSpeedDialGroup1GUIDCAIRS(bool includeTableName = false) {
            string name = "SwitchSpeedDialGroup1GUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SwitchSpeedDialGroup2GUID"; the twin is "SwitchSpeedDialGroup2GUID_CAIRS".
        /// </summary>
        public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false) {
            string name = "SwitchSpeedDialGroup2GUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSwitchSpeedDialGroup2GUIDCAIRS(bool includeTableName = false) {
            string name = "SwitchSpeedDialGroup2GUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Customer_Group"; the twin returns "Customer_Group_CAIRS".
        /// </summary>
        public string FnCustomerGroup(bool includeTableName = false) {
            string name = "Customer_Group";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnCustomerGroupCAIRS(bool includeTableName = false) {
            string name = "Customer_Group_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Customer_SubGroup": "SubGroup" is one word with a capital G and no underscore,
        /// so it is not "Customer_Sub_Group".
        /// </summary>
        public string FnCustomerSubGroup(bool includeTableName = false) {
            string name = "Customer_SubGroup";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnCustomerSubGroupCAIRS(bool includeTableName = false) {
            string name = "Customer_SubGroup_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "CXGRP" in upper case, and the twin is "CXGRP_CAIRS".
        /// </summary>
        public string FnCXGRP(bool includeTableName = false) {
            string name = "CXGRP";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnCXGRPCAIRS(bool includeTableName = false) {
            string name = "CXGRP_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "RAX"; with true, it is "ConfSetSyncPrimaryAppExisting.RAX".
        /// </summary>
        public string FnRAX(bool includeTableName = false) {
            string name = "RAX";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnRAXCAIRS(bool includeTableName = false) {
            string name = "RAX_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Ring_Type", paired with "Ring_Type_CAIRS".
        /// </summary>
        public string FnRingType(bool includeTableName = false) {
            string name = "Ring_Type";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnRingTypeCAIRS(bool includeTableName = false) {
            string name = "Ring_Type_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns only the column name "Password"; no stored value is read or returned by this
        /// method.
        /// </summary>
        public string FnPassword(bool includeTableName = false) {
            string name = "Password";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnPasswordCAIRS(bool includeTableName = false) {
            string name = "Password_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Profile"; the twin below returns "Profile_CAIRS".
        /// </summary>
        public string FnProfile(bool includeTableName = false) {
            string name = "Profile";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnProfileCAIRS(bool includeTableName = false) {
            string name = "Profile_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "FeaturePackageGUID", bare or table-prefixed.
        /// </summary>
        public string FnFeaturePackageGUID(bool includeTableName = false) {
            string name = "FeaturePackageGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnFeaturePackageGUIDCAIRS(bool includeTableName = false) {
            string name = "FeaturePackageGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "ILNATT", upper case as written; the twin is "ILNATT_CAIRS".
        /// </summary>
        public string FnILNATT(bool includeTableName = false) {
            string name = "ILNATT";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnILNATTCAIRS(bool includeTableName = false) {
            string name = "ILNATT_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Zone"; qualified, it is "ConfSetSyncPrimaryAppExisting.Zone".
        /// </summary>
        public string FnZone(bool includeTableName = false) {
            string name = "Zone";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnZoneCAIRS(bool includeTableName = false) {
            string name = "Zone_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Key_Dial_Tone_Feature", with every word separated by an underscore.
        /// </summary>
        public string FnKeyDialToneFeature(bool includeTableName = false) {
            string name = "Key_Dial_Tone_Feature";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnKeyDialToneFeatureCAIRS(bool includeTableName = false) {
            string name = "Key_Dial_Tone_Feature_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "COSNameGUID", with an upper-case prefix and no separators; the twin appends
        /// _CAIRS.
        /// </summary>
        public string FnCOSNameGUID(bool includeTableName = false) {
            string name = "COSNameGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnCOSNameGUIDCAIRS(bool includeTableName = false) {
            string name = "COSNameGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "CORNameGUID", which mirrors COSNameGUID with one letter changed, so check which
        /// one a query needs.
        /// </summary>
        public string FnCORNameGUID(bool includeTableName = false) {
            string name = "CORNameGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnCORNameGUIDCAIRS(bool includeTableName = false) {
            string name = "CORNameGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Hunt". This is distinct from "Switch_Hunt_Group", which FnSwitchHuntGroup
        /// returns further down.
        /// </summary>
        public string FnHunt(bool includeTableName = false) {
            string name = "Hunt";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnHuntCAIRS(bool includeTableName = false) {
            string name = "Hunt_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Opens a block of SIP_ columns; this returns "SIP_Client_Type", and the twin returns
        /// "SIP_Client_Type_CAIRS".
        /// </summary>
        public string FnSIPClientType(bool includeTableName = false) {
            string name = "SIP_Client_Type";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSIPClientTypeCAIRS(bool includeTableName = false) {
            string name = "SIP_Client_Type_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SIP_EP_Name", where the method name FnSIPEPName runs the SIP and EP parts
        /// together.
        /// </summary>
        public string FnSIPEPName(bool includeTableName = false) {
            string name = "SIP_EP_Name";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSIPEPNameCAIRS(bool includeTableName = false) {
            string name = "SIP_EP_Name_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SIP_VMG_Name"; qualified, it is "ConfSetSyncPrimaryAppExisting.SIP_VMG_Name".
        /// </summary>
        public string FnSIPVMGName(bool includeTableName = false) {
            string name = "SIP_VMG_Name";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSIPVMGNameCAIRS(bool includeTableName = false) {
            string name = "SIP_VMG_Name_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SIP_DN", paired with "SIP_DN_CAIRS". This is not the same column as
        /// "SIP_Group_DN".
        /// </summary>
        public string FnSIPDN(bool includeTableName = false) {
            string name = "SIP_DN";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSIPDNCAIRS(bool includeTableName = false) {
            string name = "SIP_DN_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SIP_Time_Zone". It is separate from the plain "Zone" column above.
        /// </summary>
        public string FnSIPTimeZone(bool includeTableName = false) {
            string name = "SIP_Time_Zone";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSIPTimeZoneCAIRS(bool includeTableName = false) {
            string name = "SIP_Time_Zone_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SIP_Location"; the twin is "SIP_Location_CAIRS".
        /// </summary>
        public string FnSIPLocation(bool includeTableName = false) {
            string name = "SIP_Location";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSIPLocationCAIRS(bool includeTableName = false) {
            string name = "SIP_Location_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SIP_Package". Compare "FeaturePackageGUID", which is a different column.
        /// </summary>
        public string FnSIPPackage(bool includeTableName = false) {
            string name = "SIP_Package";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSIPPackageCAIRS(bool includeTableName = false) {
            string name = "SIP_Package_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SIP_URI", bare or table-prefixed, with the _CAIRS twin next.
        /// </summary>
        public string FnSIPURI(bool includeTableName = false) {
            string name = "SIP_URI";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSIPURICAIRS(bool includeTableName = false) {
            string name = "SIP_URI_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SIP_Sub_Domain": here "Sub" and "Domain" are split by an underscore, unlike
        /// "Customer_SubGroup".
        /// </summary>
        public string FnSIPSubDomain(bool includeTableName = false) {
            string name = "SIP_Sub_Domain";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSIPSubDomainCAIRS(bool includeTableName = false) {
            string name = "SIP_Sub_Domain_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SIP_Group_DN"; the twin returns "SIP_Group_DN_CAIRS".
        /// </summary>
        public string FnSIPGroupDN(bool includeTableName = false) {
            string name = "SIP_Group_DN";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSIPGroupDNCAIRS(bool includeTableName = false) {
            string name = "SIP_Group_DN_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "SIP_Group_Type", the last column in the SIP_ block.
        /// </summary>
        public string FnSIPGroupType(bool includeTableName = false) {
            string name = "SIP_Group_Type";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSIPGroupTypeCAIRS(bool includeTableName = false) {
            string name = "SIP_Group_Type_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "CICM_User"; qualified, it is "ConfSetSyncPrimaryAppExisting.CICM_User".
        /// </summary>
        public string FnCICMUser(bool includeTableName = false) {
            string name = "CICM_User";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnCICMUserCAIRS(bool includeTableName = false) {
            string name = "CICM_User_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Enterprise", paired with "Enterprise_CAIRS".
        /// </summary>
        public string FnEnterprise(bool includeTableName = false) {
            string name = "Enterprise";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnEnterpriseCAIRS(bool includeTableName = false) {
            string name = "Enterprise_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "LineClassCodeGUID". The next method returns the separate
        /// "DataLineClassCodeGUID" column.
        /// </summary>
        public string FnLineClassCodeGUID(bool includeTableName = false) {
            string name = "LineClassCodeGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnLineClassCodeGUIDCAIRS(bool includeTableName = false) {
            string name = "LineClassCodeGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "DataLineClassCodeGUID"; the twin appends _CAIRS to it.
        /// </summary>
        public string FnDataLineClassCodeGUID(bool includeTableName = false) {
            string name = "DataLineClassCodeGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDataLineClassCodeGUIDCAIRS(bool includeTableName = false) {
            string name = "DataLineClassCodeGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Switch_Hunt_Group", with underscores kept between the words.
        /// </summary>
        public string FnSwitchHuntGroup(bool includeTableName = false) {
            string name = "Switch_Hunt_Group";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnSwitchHuntGroupCAIRS(bool includeTableName = false) {
            string name = "Switch_Hunt_Group_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "LHK"; this begins a run of short upper-case columns, each with a _CAIRS twin.
        /// </summary>
        public string FnLHK(bool includeTableName = false) {
            string name = "LHK";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnLHKCAIRS(bool includeTableName = false) {
            string name = "LHK_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "FDN", or "ConfSetSyncPrimaryAppExisting.FDN" when true is passed.
        /// </summary>
        public string FnFDN(bool includeTableName = false) {
            string name = "FDN";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnFDNCAIRS(bool includeTableName = false) {
            string name = "FDN_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns the column name "DES" unchanged; the twin is "DES_CAIRS".
        /// </summary>
        public string FnDES(bool includeTableName = false) {
            string name = "DES";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnDESCAIRS(bool includeTableName = false) {
            string name = "DES_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "LNRS", paired with "LNRS_CAIRS".
        /// </summary>
        public string FnLNRS(bool includeTableName = false) {
            string name = "LNRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnLNRSCAIRS(bool includeTableName = false) {
            string name = "LNRS_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "LPK"; it differs from "LHK" above by one letter, so check which one a query
        /// needs.
        /// </summary>
        public string FnLPK(bool includeTableName = false) {
            string name = "LPK";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnLPKCAIRS(bool includeTableName = false) {
            string name = "LPK_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "RCO", bare or table-prefixed.
        /// </summary>
        public string FnRCO(bool includeTableName = false) {
            string name = "RCO";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnRCOCAIRS(bool includeTableName = false) {
            string name = "RCO_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "AST"; the twin returns "AST_CAIRS".
        /// </summary>
        public string FnAST(bool includeTableName = false) {
            string name = "AST";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnASTCAIRS(bool includeTableName = false) {
            string name = "AST_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "IAPG", the last of the short upper-case run.
        /// </summary>
        public string FnIAPG(bool includeTableName = false) {
            string name = "IAPG";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnIAPGCAIRS(bool includeTableName = false) {
            string name = "IAPG_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "VoiceMail" as one camel-cased word without an underscore; the twin is
        /// "VoiceMail_CAIRS".
        /// </summary>
        public string FnVoiceMail(bool includeTableName = false) {
            string name = "VoiceMail";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnVoiceMailCAIRS(bool includeTableName = false) {
            string name = "VoiceMail_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "CallPickUpGroupMemberGUID", with a capital U in "PickUp"; the group itself is
        /// the next column.
        /// </summary>
        public string FnCallPickUpGroupMemberGUID(bool includeTableName = false) {
            string name = "CallPickUpGroupMemberGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnCallPickUpGroupMemberGUIDCAIRS(bool includeTableName = false) {
            string name = "CallPickUpGroupMemberGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "CallPickUpGroupGUID"; qualified, it is
        /// "ConfSetSyncPrimaryAppExisting.CallPickUpGroupGUID".
        /// </summary>
        public string FnCallPickUpGroupGUID(bool includeTableName = false) {
            string name = "CallPickUpGroupGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnCallPickUpGroupGUIDCAIRS(bool includeTableName = false) {
            string name = "CallPickUpGroupGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "CPU_Options". It is separate from the plain "Options" column further down.
        /// </summary>
        public string FnCPUOptions(bool includeTableName = false) {
            string name = "CPU_Options";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnCPUOptionsCAIRS(bool includeTableName = false) {
            string name = "CPU_Options_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "IntercomGroupMemberGUID", which follows the same member/group pattern as the
        /// call pick-up columns.
        /// </summary>
        public string FnIntercomGroupMemberGUID(bool includeTableName = false) {
            string name = "IntercomGroupMemberGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnIntercomGroupMemberGUIDCAIRS(bool includeTableName = false) {
            string name = "IntercomGroupMemberGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "IntercomGroupGUID", paired with "IntercomGroupGUID_CAIRS".
        /// </summary>
        public string FnIntercomGroupGUID(bool includeTableName = false) {
            string name = "IntercomGroupGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnIntercomGroupGUIDCAIRS(bool includeTableName = false) {
            string name = "IntercomGroupGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Intercom_Address", which uses an underscore even though the intercom GUID
        /// columns above do not.
        /// </summary>
        public string FnIntercomAddress(bool includeTableName = false) {
            string name = "Intercom_Address";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnIntercomAddressCAIRS(bool includeTableName = false) {
            string name = "Intercom_Address_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "AcdGroupGUID", with only the first letter of "Acd" in upper case, as written.
        /// </summary>
        public string FnAcdGroupGUID(bool includeTableName = false) {
            string name = "AcdGroupGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnAcdGroupGUIDCAIRS(bool includeTableName = false) {
            string name = "AcdGroupGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Options"; the twin returns "Options_CAIRS".
        /// </summary>
        public string FnOptions(bool includeTableName = false) {
            string name = "Options";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnOptionsCAIRS(bool includeTableName = false) {
            string name = "Options_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "LCC". The GUID-based line class code columns above are separate.
        /// </summary>
        public string FnLCC(bool includeTableName = false) {
            string name = "LCC";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnLCCCAIRS(bool includeTableName = false) {
            string name = "LCC_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Expansion_Module". The next method names the separate count column.
        /// </summary>
        public string FnExpansionModule(bool includeTableName = false) {
            string name = "Expansion_Module";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnExpansionModuleCAIRS(bool includeTableName = false) {
            string name = "Expansion_Module_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Expansion_Module_Count"; qualified, it is
        /// "ConfSetSyncPrimaryAppExisting.Expansion_Module_Count".
        /// </summary>
        public string FnExpansionModuleCount(bool includeTableName = false) {
            string name = "Expansion_Module_Count";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnExpansionModuleCountCAIRS(bool includeTableName = false) {
            string name = "Expansion_Module_Count_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "BuildingGUID", which starts a building/floor/room/jack group of columns.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false) {
            string name = "BuildingGUID";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnBuildingGUIDCAIRS(bool includeTableName = false) {
            string name = "BuildingGUID_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Floor", paired with "Floor_CAIRS".
        /// </summary>
        public string FnFloor(bool includeTableName = false) {
            string name = "Floor";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnFloorCAIRS(bool includeTableName = false) {
            string name = "Floor_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Room"; with true, it is "ConfSetSyncPrimaryAppExisting.Room".
        /// </summary>
        public string FnRoom(bool includeTableName = false) {
            string name = "Room";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnRoomCAIRS(bool includeTableName = false) {
            string name = "Room_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Jack", and the twin returns "Jack_CAIRS".
        /// </summary>
        public string FnJack(bool includeTableName = false) {
            string name = "Jack";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnJackCAIRS(bool includeTableName = false) {
            string name = "Jack_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Opens a short numbered run, Connectivity_Misc_1 to 3; this returns
        /// "Connectivity_Misc_1".
        /// </summary>
        public string FnConnectivityMisc1(bool includeTableName = false) {
            string name = "Connectivity_Misc_1";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnConnectivityMisc1CAIRS(bool includeTableName = false) {
            string name = "Connectivity_Misc_1_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Connectivity_Misc_2", with the _CAIRS twin next.
        /// </summary>
        public string FnConnectivityMisc2(bool includeTableName = false) {
            string name = "Connectivity_Misc_2";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnConnectivityMisc2CAIRS(bool includeTableName = false) {
            string name = "Connectivity_Misc_2_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Connectivity_Misc_3", the last of this run.
        /// </summary>
        public string FnConnectivityMisc3(bool includeTableName = false) {
            string name = "Connectivity_Misc_3";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnConnectivityMisc3CAIRS(bool includeTableName = false) {
            string name = "Connectivity_Misc_3_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "BFTN", in upper case; the twin is "BFTN_CAIRS".
        /// </summary>
        public string FnBFTN(bool includeTableName = false) {
            string name = "BFTN";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnBFTNCAIRS(bool includeTableName = false) {
            string name = "BFTN_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "Channel". This is distinct from "Button_Channel" above.
        /// </summary>
        public string FnChannel(bool includeTableName = false) {
            string name = "Channel";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        public string FnChannelCAIRS(bool includeTableName = false) {
            string name = "Channel_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// Returns "PrimaryExtension" with no underscore, unlike "Primary_Number_Button"; it and
        /// its _CAIRS twin are the last columns the class provides.
        /// </summary>
        public string FnPrimaryExtension(bool includeTableName = false) {
            string name = "PrimaryExtension";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
        /// <summary>
        /// The final twin follows the same rule as all the others: FnPrimaryExtensionCAIRS(true)
        /// gives "ConfSetSyncPrimaryAppExisting.PrimaryExtension_CAIRS".
        /// </summary>
        public string FnPrimaryExtensionCAIRS(bool includeTableName = false) {
            string name = "PrimaryExtension_CAIRS";
            if (includeTableName) { name = "ConfSetSyncPrimaryAppExisting." + name; }
            return name;
        }
    }
}
