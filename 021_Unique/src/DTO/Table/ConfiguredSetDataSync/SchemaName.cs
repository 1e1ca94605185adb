/*
 * Supplies the column names of the ConfiguredSetDataSync table or view as plain strings, so that
 * query-building code can name its columns through method calls rather than loose literals.
 * TableOrViewName returns the bare object name. Each Fn method returns one column name, either
 * bare or qualified with that object name and a dot, depending on its bool argument. The class has
 * no fields and no shared state, so instances can be created anywhere and the methods called in
 * any order. Apart from the first few columns, the columns come in adjacent pairs: a base name,
 * then the same name with a _CAIRS suffix.
 */
namespace Unique.DTO.Table.ConfiguredSetDataSync
{
    /// <summary>
    /// Stateless lookup class. Each method's result depends only on its one bool argument, so a
    /// shared instance and a fresh one return equal strings, and concurrent callers need no
    /// locking.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the object name with no schema or database prefix and no brackets or quotes. The
        /// Fn methods below do not call this method; each spells the same literal in its own body.
        /// Renaming the table therefore means changing this string and the prefix in every Fn
        /// method together, or the qualified names will point at the old name.
        /// </summary>
        public string TableOrViewName() { return "ConfiguredSetDataSync"; }

		/// <summary>
		/// Shared pattern of every Fn method: start from the bare column literal, and only when
		/// includeTableName is true prepend "ConfiguredSetDataSync." in front of it. Trace:
		/// FnGUID() returns "GUID", and FnGUID(true) returns "ConfiguredSetDataSync.GUID". The
		/// default of false fits single-table statements. Pass true when a join brings another
		/// source with a same-named column into scope.
		/// </summary>
		public string FnGUID(bool includeTableName = false) { var c = "GUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// FnSyncProjectGUID(true) yields "ConfiguredSetDataSync.SyncProjectGUID". The qualified
		/// form is plain concatenation with the real table name. In SQL it therefore resolves only
		/// where the table is referenced by that name, not where the query gives it an alias.
		/// </summary>
		public string FnSyncProjectGUID(bool includeTableName = false) { var c = "SyncProjectGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// The method name drops the underscore that the column keeps: FnProcessingState returns
		/// "Processing_State", not "ProcessingState". Take the string from the method rather than
		/// deriving it from the method name, because the two spellings differ throughout the class.
		/// </summary>
		public string FnProcessingState(bool includeTableName = false) { var c = "Processing_State"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Record_State", or "ConfiguredSetDataSync.Record_State" with true. This is a
		/// separate column from Processing_State above and Status below, and each of the three has
		/// its own method.
		/// </summary>
		public string FnRecordState(bool includeTableName = false) { var c = "Record_State"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Status closes the short run of columns that have no _CAIRS partner. GUID,
		/// SyncProjectGUID, Processing_State, Record_State and Status each have a single method,
		/// so, for example, no FnStatusCAIRS exists to call. FnStatus(true) gives
		/// "ConfiguredSetDataSync.Status".
		/// </summary>
		public string FnStatus(bool includeTableName = false) { var c = "Status"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// First of the paired columns: this method returns the base name and the next one returns
		/// its _CAIRS variant. Trace with true: "SetMainGUID" becomes
		/// "ConfiguredSetDataSync.SetMainGUID".
		/// </summary>
		public string FnSetMainGUID(bool includeTableName = false) { var c = "SetMainGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// The suffix is part of the stored literal, not something the code appends: the string is
		/// "SetMainGUID_CAIRS", so qualifying it gives "ConfiguredSetDataSync.SetMainGUID_CAIRS".
		/// Every *CAIRS method in the class returns its partner's column name followed by "_CAIRS".
		/// Adding a new paired column therefore means writing two methods that follow this rule.
		/// </summary>
		public string FnSetMainGUIDCAIRS(bool includeTableName = false) { var c = "SetMainGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SiteGUID". The flag only prepends text; it never alters the case or characters
		/// of the column part.
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false) { var c = "SiteGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSiteGUIDCAIRS(bool includeTableName = false) { var c = "SiteGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Stored name "Set_Device_Identifier" keeps underscores between its words, while the
		/// method name runs them together as SetDeviceIdentifier.
		/// </summary>
		public string FnSetDeviceIdentifier(bool includeTableName = false) { var c = "Set_Device_Identifier"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// With true: "ConfiguredSetDataSync.Set_Device_Identifier_CAIRS". The suffix comes after
		/// the full base name, underscores included.
		/// </summary>
		public string FnSetDeviceIdentifierCAIRS(bool includeTableName = false) { var c = "Set_Device_Identifier_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SwitchGUID". Like the other *GUID columns, it has no underscore before GUID.
		/// </summary>
		public string FnSwitchGUID(bool includeTableName = false) { var c = "SwitchGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSwitchGUIDCAIRS(bool includeTableName = false) { var c = "SwitchGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "OrganizationGUID", or "ConfiguredSetDataSync.OrganizationGUID" when qualified.
		/// </summary>
		public string FnOrganizationGUID(bool includeTableName = false) { var c = "OrganizationGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnOrganizationGUIDCAIRS(bool includeTableName = false) { var c = "OrganizationGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SubscriberGUID". Its _CAIRS partner follows on the next line.
		/// </summary>
		public string FnSubscriberGUID(bool includeTableName = false) { var c = "SubscriberGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSubscriberGUIDCAIRS(bool includeTableName = false) { var c = "SubscriberGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// The literal ends in "Guid", mixed case, unlike the "GUID" spelled by most columns here.
		/// Code that builds column names from a pattern such as prefix + "GUID" would produce
		/// "TCOGUID" instead of this string, so copy the name from this method.
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false) { var c = "TCOGuid"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "TCOGuid_CAIRS", keeping the same mixed-case "Guid" as its partner.
		/// </summary>
		public string FnTCOGuidCAIRS(bool includeTableName = false) { var c = "TCOGuid_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SetTemplateGUID". This is a distinct column from SetTypeGUID two methods below.
		/// </summary>
		public string FnSetTemplateGUID(bool includeTableName = false) { var c = "SetTemplateGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetTemplateGUIDCAIRS(bool includeTableName = false) { var c = "SetTemplateGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SetTypeGUID", or "ConfiguredSetDataSync.SetTypeGUID" with true.
		/// </summary>
		public string FnSetTypeGUID(bool includeTableName = false) { var c = "SetTypeGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetTypeGUIDCAIRS(bool includeTableName = false) { var c = "SetTypeGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "PortGUID". The port-related text column follows as PortDescription.
		/// </summary>
		public string FnPortGUID(bool includeTableName = false) { var c = "PortGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnPortGUIDCAIRS(bool includeTableName = false) { var c = "PortGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "PortDescription", a name without the underscore that most other multi-word text
		/// columns in this class use, such as "Job_Description".
		/// </summary>
		public string FnPortDescription(bool includeTableName = false) { var c = "PortDescription"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnPortDescriptionCAIRS(bool includeTableName = false) { var c = "PortDescription_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "FeatureKeyMapGUID". The flag only ever adds the prefix; nothing else changes.
		/// </summary>
		public string FnFeatureKeyMapGUID(bool includeTableName = false) { var c = "FeatureKeyMapGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnFeatureKeyMapGUIDCAIRS(bool includeTableName = false) { var c = "FeatureKeyMapGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Trouble_Restoration_Priority". This is a different column from
		/// "Trouble_Priority", which has its own method further down, so the two names must not be
		/// swapped.
		/// </summary>
		public string FnTroubleRestorationPriority(bool includeTableName = false) { var c = "Trouble_Restoration_Priority"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnTroubleRestorationPriorityCAIRS(bool includeTableName = false) { var c = "Trouble_Restoration_Priority_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Trace: FnIPAddress() returns "IP_Address", and FnIPAddress(true) returns
		/// "ConfiguredSetDataSync.IP_Address". The method name has no underscore between IP and
		/// Address.
		/// </summary>
		public string FnIPAddress(bool includeTableName = false) { var c = "IP_Address"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnIPAddressCAIRS(bool includeTableName = false) { var c = "IP_Address_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "MAC_Address". The method name collapses the underscore in the same way as
		/// FnIPAddress.
		/// </summary>
		public string FnMACAddress(bool includeTableName = false) { var c = "MAC_Address"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnMACAddressCAIRS(bool includeTableName = false) { var c = "MAC_Address_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// First of a numbered series running from 1 through 20. The number follows an underscore
		/// in the column name: FnSetMisc1 returns "Set_Misc_1", not "Set_Misc1" or "SetMisc1".
		/// </summary>
		public string FnSetMisc1(bool includeTableName = false) { var c = "Set_Misc_1"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Set_Misc_1_CAIRS". The suffix follows the number.
		/// </summary>
		public string FnSetMisc1CAIRS(bool includeTableName = false) { var c = "Set_Misc_1_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Set_Misc_2". Each member of the series is a separate hand-written method, not a
		/// lookup from an index.
		/// </summary>
		public string FnSetMisc2(bool includeTableName = false) { var c = "Set_Misc_2"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc2CAIRS(bool includeTableName = false) { var c = "Set_Misc_2_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc3(bool includeTableName = false) { var c = "Set_Misc_3"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc3CAIRS(bool includeTableName = false) { var c = "Set_Misc_3_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Set_Misc_4", or "ConfiguredSetDataSync.Set_Misc_4" with true.
		/// </summary>
		public string FnSetMisc4(bool includeTableName = false) { var c = "Set_Misc_4"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc4CAIRS(bool includeTableName = false) { var c = "Set_Misc_4_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc5(bool includeTableName = false) { var c = "Set_Misc_5"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc5CAIRS(bool includeTableName = false) { var c = "Set_Misc_5_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Set_Misc_6". Its _CAIRS partner is "Set_Misc_6_CAIRS".
		/// </summary>
		public string FnSetMisc6(bool includeTableName = false) { var c = "Set_Misc_6"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc6CAIRS(bool includeTableName = false) { var c = "Set_Misc_6_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc7(bool includeTableName = false) { var c = "Set_Misc_7"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc7CAIRS(bool includeTableName = false) { var c = "Set_Misc_7_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Set_Misc_8". Pairs continue in base-then-_CAIRS order through the series.
		/// </summary>
		public string FnSetMisc8(bool includeTableName = false) { var c = "Set_Misc_8"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc8CAIRS(bool includeTableName = false) { var c = "Set_Misc_8_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc9(bool includeTableName = false) { var c = "Set_Misc_9"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc9CAIRS(bool includeTableName = false) { var c = "Set_Misc_9_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Numbers are not zero-padded, so "Set_Misc_10" sorts before "Set_Misc_2" under ordinal
		/// string comparison, because character '1' is less than '2'. Code that orders columns by
		/// name will not get them in numeric order.
		/// </summary>
		public string FnSetMisc10(bool includeTableName = false) { var c = "Set_Misc_10"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Set_Misc_10_CAIRS". The first double-digit number in the series, followed by
		/// the suffix.
		/// </summary>
		public string FnSetMisc10CAIRS(bool includeTableName = false) { var c = "Set_Misc_10_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc11(bool includeTableName = false) { var c = "Set_Misc_11"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc11CAIRS(bool includeTableName = false) { var c = "Set_Misc_11_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc12(bool includeTableName = false) { var c = "Set_Misc_12"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc12CAIRS(bool includeTableName = false) { var c = "Set_Misc_12_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Set_Misc_13", or "ConfiguredSetDataSync.Set_Misc_13" when qualified.
		/// </summary>
		public string FnSetMisc13(bool includeTableName = false) { var c = "Set_Misc_13"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc13CAIRS(bool includeTableName = false) { var c = "Set_Misc_13_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc14(bool includeTableName = false) { var c = "Set_Misc_14"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc14CAIRS(bool includeTableName = false) { var c = "Set_Misc_14_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc15(bool includeTableName = false) { var c = "Set_Misc_15"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc15CAIRS(bool includeTableName = false) { var c = "Set_Misc_15_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Set_Misc_16". The series follows the same shape as every other Fn method.
		/// </summary>
		public string FnSetMisc16(bool includeTableName = false) { var c = "Set_Misc_16"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc16CAIRS(bool includeTableName = false) { var c = "Set_Misc_16_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc17(bool includeTableName = false) { var c = "Set_Misc_17"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc17CAIRS(bool includeTableName = false) { var c = "Set_Misc_17_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc18(bool includeTableName = false) { var c = "Set_Misc_18"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc18CAIRS(bool includeTableName = false) { var c = "Set_Misc_18_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc19(bool includeTableName = false) { var c = "Set_Misc_19"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetMisc19CAIRS(bool includeTableName = false) { var c = "Set_Misc_19_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// "Set_Misc_20" is the highest number in the series; no method for a 21st exists.
		/// </summary>
		public string FnSetMisc20(bool includeTableName = false) { var c = "Set_Misc_20"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Set_Misc_20_CAIRS", closing the Set_Misc pairs.
		/// </summary>
		public string FnSetMisc20CAIRS(bool includeTableName = false) { var c = "Set_Misc_20_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Set_Name_In_Switch". Every word is separated by an underscore, including "In".
		/// </summary>
		public string FnSetNameInSwitch(bool includeTableName = false) { var c = "Set_Name_In_Switch"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetNameInSwitchCAIRS(bool includeTableName = false) { var c = "Set_Name_In_Switch_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Hybrid_Digital". Its partner is "Hybrid_Digital_CAIRS".
		/// </summary>
		public string FnHybridDigital(bool includeTableName = false) { var c = "Hybrid_Digital"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnHybridDigitalCAIRS(bool includeTableName = false) { var c = "Hybrid_Digital_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Primary_Number_Button". A separate column from "PrimaryExtension", which is
		/// served near the end of the class.
		/// </summary>
		public string FnPrimaryNumberButton(bool includeTableName = false) { var c = "Primary_Number_Button"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnPrimaryNumberButtonCAIRS(bool includeTableName = false) { var c = "Primary_Number_Button_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Coverage_Path_1". Only two coverage path columns exist, numbered 1 and 2 with
		/// an underscore before the digit.
		/// </summary>
		public string FnCoveragePath1(bool includeTableName = false) { var c = "Coverage_Path_1"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnCoveragePath1CAIRS(bool includeTableName = false) { var c = "Coverage_Path_1_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Coverage_Path_2", or "ConfiguredSetDataSync.Coverage_Path_2" with true.
		/// </summary>
		public string FnCoveragePath2(bool includeTableName = false) { var c = "Coverage_Path_2"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnCoveragePath2CAIRS(bool includeTableName = false) { var c = "Coverage_Path_2_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "EmergencyResponseLocationGUID", a long name written without underscores, unlike
		/// the underscore-separated text columns.
		/// </summary>
		public string FnEmergencyResponseLocationGUID(bool includeTableName = false) { var c = "EmergencyResponseLocationGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnEmergencyResponseLocationGUIDCAIRS(bool includeTableName = false) { var c = "EmergencyResponseLocationGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SetButtonGUID". It is followed by SetGUID and the Button_* columns.
		/// </summary>
		public string FnSetButtonGUID(bool includeTableName = false) { var c = "SetButtonGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSetButtonGUIDCAIRS(bool includeTableName = false) { var c = "SetButtonGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// "SetGUID" and the "GUID" column from the top of the class are two different columns.
		/// FnSetGUID and FnGUID are not interchangeable.
		/// </summary>
		public string FnSetGUID(bool includeTableName = false) { var c = "SetGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SetGUID_CAIRS". No _CAIRS partner exists for the plain "GUID" column, only for
		/// this one.
		/// </summary>
		public string FnSetGUIDCAIRS(bool includeTableName = false) { var c = "SetGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Button_Number". The method name drops the underscore.
		/// </summary>
		public string FnButtonNumber(bool includeTableName = false) { var c = "Button_Number"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnButtonNumberCAIRS(bool includeTableName = false) { var c = "Button_Number_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Button_Type", or "ConfiguredSetDataSync.Button_Type" when qualified.
		/// </summary>
		public string FnButtonType(bool includeTableName = false) { var c = "Button_Type"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnButtonTypeCAIRS(bool includeTableName = false) { var c = "Button_Type_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Button_Channel". This is a different column from the plain "Channel" near the
		/// end of the class.
		/// </summary>
		public string FnButtonChannel(bool includeTableName = false) { var c = "Button_Channel"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnButtonChannelCAIRS(bool includeTableName = false) { var c = "Button_Channel_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "DirectoryLineGUID". Several directory-line columns follow with similar names,
		/// and each one has its own method.
		/// </summary>
		public string FnDirectoryLineGUID(bool includeTableName = false) { var c = "DirectoryLineGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryLineGUIDCAIRS(bool includeTableName = false) { var c = "DirectoryLineGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "NumberPlanListingGUID". Its partner is "NumberPlanListingGUID_CAIRS".
		/// </summary>
		public string FnNumberPlanListingGUID(bool includeTableName = false) { var c = "NumberPlanListingGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnNumberPlanListingGUIDCAIRS(bool includeTableName = false) { var c = "NumberPlanListingGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "PrimaryDirectoryLineListingGUID". Qualified with its suffix on the next line,
		/// it becomes the 59-character
		/// "ConfiguredSetDataSync.PrimaryDirectoryLineListingGUID_CAIRS".
		/// </summary>
		public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false) { var c = "PrimaryDirectoryLineListingGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnPrimaryDirectoryLineListingGUIDCAIRS(bool includeTableName = false) { var c = "PrimaryDirectoryLineListingGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "DirLinePropsGUID". A separate column, "DirectoryLinePropertiesGUID", appears
		/// further down with its own method, so the short and long spellings name two different
		/// columns.
		/// </summary>
		public string FnDirLinePropsGUID(bool includeTableName = false) { var c = "DirLinePropsGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirLinePropsGUIDCAIRS(bool includeTableName = false) { var c = "DirLinePropsGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Trouble_Priority". Distinct from "Trouble_Restoration_Priority" above.
		/// </summary>
		public string FnTroublePriority(bool includeTableName = false) { var c = "Trouble_Priority"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnTroublePriorityCAIRS(bool includeTableName = false) { var c = "Trouble_Priority_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns only the name "Yearly_Audit_Date". The class carries no type or format
		/// information, so reading and writing the date values is left to the callers.
		/// </summary>
		public string FnYearlyAuditDate(bool includeTableName = false) { var c = "Yearly_Audit_Date"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnYearlyAuditDateCAIRS(bool includeTableName = false) { var c = "Yearly_Audit_Date_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Install_Date", or "ConfiguredSetDataSync.Install_Date" with true.
		/// </summary>
		public string FnInstallDate(bool includeTableName = false) { var c = "Install_Date"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnInstallDateCAIRS(bool includeTableName = false) { var c = "Install_Date_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Personnel", a single word, so the bare name and the method suffix match
		/// exactly.
		/// </summary>
		public string FnPersonnel(bool includeTableName = false) { var c = "Personnel"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnPersonnelCAIRS(bool includeTableName = false) { var c = "Personnel_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Job_Description". Compare "PortDescription" above, which has no underscore.
		/// </summary>
		public string FnJobDescription(bool includeTableName = false) { var c = "Job_Description"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnJobDescriptionCAIRS(bool includeTableName = false) { var c = "Job_Description_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Office_Symbol". Its partner is "Office_Symbol_CAIRS".
		/// </summary>
		public string FnOfficeSymbol(bool includeTableName = false) { var c = "Office_Symbol"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnOfficeSymbolCAIRS(bool includeTableName = false) { var c = "Office_Symbol_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Contact_Phone_Number". Each of its words is separated by an underscore.
		/// </summary>
		public string FnContactPhoneNumber(bool includeTableName = false) { var c = "Contact_Phone_Number"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnContactPhoneNumberCAIRS(bool includeTableName = false) { var c = "Contact_Phone_Number_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Key_Word", split by an underscore even though the method name reads as the
		/// single word KeyWord.
		/// </summary>
		public string FnKeyWord(bool includeTableName = false) { var c = "Key_Word"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnKeyWordCAIRS(bool includeTableName = false) { var c = "Key_Word_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Public_Display_Name". Private and long variants follow as separate columns.
		/// </summary>
		public string FnPublicDisplayName(bool includeTableName = false) { var c = "Public_Display_Name"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnPublicDisplayNameCAIRS(bool includeTableName = false) { var c = "Public_Display_Name_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Private_Display_Name", or "ConfiguredSetDataSync.Private_Display_Name" when
		/// qualified.
		/// </summary>
		public string FnPrivateDisplayName(bool includeTableName = false) { var c = "Private_Display_Name"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnPrivateDisplayNameCAIRS(bool includeTableName = false) { var c = "Private_Display_Name_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Long_Display_Name", the third of the three display-name columns.
		/// </summary>
		public string FnLongDisplayName(bool includeTableName = false) { var c = "Long_Display_Name"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnLongDisplayNameCAIRS(bool includeTableName = false) { var c = "Long_Display_Name_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Publishing". A one-word name, paired with "Publishing_CAIRS".
		/// </summary>
		public string FnPublishing(bool includeTableName = false) { var c = "Publishing"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnPublishingCAIRS(bool includeTableName = false) { var c = "Publishing_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Alt_Number". The method name collapses the underscore.
		/// </summary>
		public string FnAltNumber(bool includeTableName = false) { var c = "Alt_Number"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnAltNumberCAIRS(bool includeTableName = false) { var c = "Alt_Number_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// First of a numbered series running from 1 through 10: "Directory_Misc_1". It has the
		/// same shape as the Set_Misc series but is a separate set of columns.
		/// </summary>
		public string FnDirectoryMisc1(bool includeTableName = false) { var c = "Directory_Misc_1"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc1CAIRS(bool includeTableName = false) { var c = "Directory_Misc_1_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc2(bool includeTableName = false) { var c = "Directory_Misc_2"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc2CAIRS(bool includeTableName = false) { var c = "Directory_Misc_2_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc3(bool includeTableName = false) { var c = "Directory_Misc_3"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc3CAIRS(bool includeTableName = false) { var c = "Directory_Misc_3_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc4(bool includeTableName = false) { var c = "Directory_Misc_4"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc4CAIRS(bool includeTableName = false) { var c = "Directory_Misc_4_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Directory_Misc_5". Its partner is "Directory_Misc_5_CAIRS".
		/// </summary>
		public string FnDirectoryMisc5(bool includeTableName = false) { var c = "Directory_Misc_5"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc5CAIRS(bool includeTableName = false) { var c = "Directory_Misc_5_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc6(bool includeTableName = false) { var c = "Directory_Misc_6"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc6CAIRS(bool includeTableName = false) { var c = "Directory_Misc_6_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc7(bool includeTableName = false) { var c = "Directory_Misc_7"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc7CAIRS(bool includeTableName = false) { var c = "Directory_Misc_7_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc8(bool includeTableName = false) { var c = "Directory_Misc_8"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc8CAIRS(bool includeTableName = false) { var c = "Directory_Misc_8_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc9(bool includeTableName = false) { var c = "Directory_Misc_9"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc9CAIRS(bool includeTableName = false) { var c = "Directory_Misc_9_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// "Directory_Misc_10" is the last of its series. As with Set_Misc, ordinal sorting puts it
		/// before "Directory_Misc_2".
		/// </summary>
		public string FnDirectoryMisc10(bool includeTableName = false) { var c = "Directory_Misc_10"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryMisc10CAIRS(bool includeTableName = false) { var c = "Directory_Misc_10_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Call_Appearance_Number", or "ConfiguredSetDataSync.Call_Appearance_Number" with
		/// true.
		/// </summary>
		public string FnCallAppearanceNumber(bool includeTableName = false) { var c = "Call_Appearance_Number"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnCallAppearanceNumberCAIRS(bool includeTableName = false) { var c = "Call_Appearance_Number_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Active_Or_Suspended". The underscores surround "Or" as well.
		/// </summary>
		public string FnActiveOrSuspended(bool includeTableName = false) { var c = "Active_Or_Suspended"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnActiveOrSuspendedCAIRS(bool includeTableName = false) { var c = "Active_Or_Suspended_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "DirectoryLinePropertiesGUID". This is the long spelling, and it names a
		/// different column from "DirLinePropsGUID" above.
		/// </summary>
		public string FnDirectoryLinePropertiesGUID(bool includeTableName = false) { var c = "DirectoryLinePropertiesGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDirectoryLinePropertiesGUIDCAIRS(bool includeTableName = false) { var c = "DirectoryLinePropertiesGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "ClassOfServiceGUID". The Data and Voice variants that follow insert their word
		/// before GUID.
		/// </summary>
		public string FnClassOfServiceGUID(bool includeTableName = false) { var c = "ClassOfServiceGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnClassOfServiceGUIDCAIRS(bool includeTableName = false) { var c = "ClassOfServiceGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "ClassOfServiceDataGUID". The inserted word sits between the base and GUID, not
		/// at the end.
		/// </summary>
		public string FnClassOfServiceDataGUID(bool includeTableName = false) { var c = "ClassOfServiceDataGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnClassOfServiceDataGUIDCAIRS(bool includeTableName = false) { var c = "ClassOfServiceDataGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "ClassOfServiceVoiceGUID". Its partner is "ClassOfServiceVoiceGUID_CAIRS".
		/// </summary>
		public string FnClassOfServiceVoiceGUID(bool includeTableName = false) { var c = "ClassOfServiceVoiceGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnClassOfServiceVoiceGUIDCAIRS(bool includeTableName = false) { var c = "ClassOfServiceVoiceGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "ClassOfRestrictionGUID". It is followed by Data and Voice variants built the
		/// same way as the ClassOfService columns.
		/// </summary>
		public string FnClassOfRestrictionGUID(bool includeTableName = false) { var c = "ClassOfRestrictionGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnClassOfRestrictionGUIDCAIRS(bool includeTableName = false) { var c = "ClassOfRestrictionGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnClassOfRestrictionDataGUID(bool includeTableName = false) { var c = "ClassOfRestrictionDataGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnClassOfRestrictionDataGUIDCAIRS(bool includeTableName = false) { var c = "ClassOfRestrictionDataGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "ClassOfRestrictionVoiceGUID", or
		/// "ConfiguredSetDataSync.ClassOfRestrictionVoiceGUID" when qualified.
		/// </summary>
		public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false) { var c = "ClassOfRestrictionVoiceGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnClassOfRestrictionVoiceGUIDCAIRS(bool includeTableName = false) { var c = "ClassOfRestrictionVoiceGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// The group number sits inside the name, before GUID: "SwitchSpeedDialGroup1GUID". Its
		/// suffixed form is therefore "SwitchSpeedDialGroup1GUID_CAIRS".
		/// </summary>
		public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false) { var c = "SwitchSpeedDialGroup1GUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSwitchSpeedDialGroup1GUIDCAIRS(bool includeTableName = false) { var c = "SwitchSpeedDialGroup1GUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SwitchSpeedDialGroup2GUID". Only groups 1 and 2 have methods.
		/// </summary>
		public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false) { var c = "SwitchSpeedDialGroup2GUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSwitchSpeedDialGroup2GUIDCAIRS(bool includeTableName = false) { var c = "SwitchSpeedDialGroup2GUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Customer_Group". The sub-group column follows.
		/// </summary>
		public string FnCustomerGroup(bool includeTableName = false) { var c = "Customer_Group"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnCustomerGroupCAIRS(bool includeTableName = false) { var c = "Customer_Group_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Customer_SubGroup". It has an underscore after Customer but none between Sub
		/// and Group.
		/// </summary>
		public string FnCustomerSubGroup(bool includeTableName = false) { var c = "Customer_SubGroup"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnCustomerSubGroupCAIRS(bool includeTableName = false) { var c = "Customer_SubGroup_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "CXGRP" as written, in upper case. With true it gives
		/// "ConfiguredSetDataSync.CXGRP".
		/// </summary>
		public string FnCXGRP(bool includeTableName = false) { var c = "CXGRP"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnCXGRPCAIRS(bool includeTableName = false) { var c = "CXGRP_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "RAX". Its partner is "RAX_CAIRS".
		/// </summary>
		public string FnRAX(bool includeTableName = false) { var c = "RAX"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnRAXCAIRS(bool includeTableName = false) { var c = "RAX_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Ring_Type". The method name drops the underscore.
		/// </summary>
		public string FnRingType(bool includeTableName = false) { var c = "Ring_Type"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnRingTypeCAIRS(bool includeTableName = false) { var c = "Ring_Type_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns the column name "Password" only. No value passes through this class, just the
		/// identifier string.
		/// </summary>
		public string FnPassword(bool includeTableName = false) { var c = "Password"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnPasswordCAIRS(bool includeTableName = false) { var c = "Password_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Profile", or "ConfiguredSetDataSync.Profile" with true.
		/// </summary>
		public string FnProfile(bool includeTableName = false) { var c = "Profile"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnProfileCAIRS(bool includeTableName = false) { var c = "Profile_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "FeaturePackageGUID". This is separate from "FeatureKeyMapGUID" earlier in the
		/// class.
		/// </summary>
		public string FnFeaturePackageGUID(bool includeTableName = false) { var c = "FeaturePackageGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnFeaturePackageGUIDCAIRS(bool includeTableName = false) { var c = "FeaturePackageGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "ILNATT" as written. Its partner is "ILNATT_CAIRS".
		/// </summary>
		public string FnILNATT(bool includeTableName = false) { var c = "ILNATT"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnILNATTCAIRS(bool includeTableName = false) { var c = "ILNATT_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Zone". A distinct column from "SIP_Time_Zone" below, despite the shared word.
		/// </summary>
		public string FnZone(bool includeTableName = false) { var c = "Zone"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnZoneCAIRS(bool includeTableName = false) { var c = "Zone_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Key_Dial_Tone_Feature". Its partner is "Key_Dial_Tone_Feature_CAIRS".
		/// </summary>
		public string FnKeyDialToneFeature(bool includeTableName = false) { var c = "Key_Dial_Tone_Feature"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnKeyDialToneFeatureCAIRS(bool includeTableName = false) { var c = "Key_Dial_Tone_Feature_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "COSNameGUID". This is its own column, not an alias of "ClassOfServiceGUID".
		/// </summary>
		public string FnCOSNameGUID(bool includeTableName = false) { var c = "COSNameGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnCOSNameGUIDCAIRS(bool includeTableName = false) { var c = "COSNameGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "CORNameGUID". Likewise separate from "ClassOfRestrictionGUID".
		/// </summary>
		public string FnCORNameGUID(bool includeTableName = false) { var c = "CORNameGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnCORNameGUIDCAIRS(bool includeTableName = false) { var c = "CORNameGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Hunt". "Switch_Hunt_Group" further down is a different column with its own
		/// method.
		/// </summary>
		public string FnHunt(bool includeTableName = false) { var c = "Hunt"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnHuntCAIRS(bool includeTableName = false) { var c = "Hunt_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// First of the SIP-prefixed columns. Each keeps "SIP_" with an underscore:
		/// "SIP_Client_Type".
		/// </summary>
		public string FnSIPClientType(bool includeTableName = false) { var c = "SIP_Client_Type"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSIPClientTypeCAIRS(bool includeTableName = false) { var c = "SIP_Client_Type_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SIP_EP_Name", or "ConfiguredSetDataSync.SIP_EP_Name" when qualified.
		/// </summary>
		public string FnSIPEPName(bool includeTableName = false) { var c = "SIP_EP_Name"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSIPEPNameCAIRS(bool includeTableName = false) { var c = "SIP_EP_Name_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SIP_VMG_Name". Its partner is "SIP_VMG_Name_CAIRS".
		/// </summary>
		public string FnSIPVMGName(bool includeTableName = false) { var c = "SIP_VMG_Name"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSIPVMGNameCAIRS(bool includeTableName = false) { var c = "SIP_VMG_Name_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SIP_DN". This is not the same column as "SIP_Group_DN" further on.
		/// </summary>
		public string FnSIPDN(bool includeTableName = false) { var c = "SIP_DN"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSIPDNCAIRS(bool includeTableName = false) { var c = "SIP_DN_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SIP_Time_Zone". The method name drops both underscores.
		/// </summary>
		public string FnSIPTimeZone(bool includeTableName = false) { var c = "SIP_Time_Zone"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSIPTimeZoneCAIRS(bool includeTableName = false) { var c = "SIP_Time_Zone_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SIP_Location". Its partner is "SIP_Location_CAIRS".
		/// </summary>
		public string FnSIPLocation(bool includeTableName = false) { var c = "SIP_Location"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSIPLocationCAIRS(bool includeTableName = false) { var c = "SIP_Location_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SIP_Package". This is separate from "FeaturePackageGUID".
		/// </summary>
		public string FnSIPPackage(bool includeTableName = false) { var c = "SIP_Package"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSIPPackageCAIRS(bool includeTableName = false) { var c = "SIP_Package_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SIP_URI", or "ConfiguredSetDataSync.SIP_URI" with true.
		/// </summary>
		public string FnSIPURI(bool includeTableName = false) { var c = "SIP_URI"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSIPURICAIRS(bool includeTableName = false) { var c = "SIP_URI_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SIP_Sub_Domain". It has an underscore between Sub and Domain, unlike
		/// "Customer_SubGroup".
		/// </summary>
		public string FnSIPSubDomain(bool includeTableName = false) { var c = "SIP_Sub_Domain"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSIPSubDomainCAIRS(bool includeTableName = false) { var c = "SIP_Sub_Domain_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SIP_Group_DN". The group type column follows.
		/// </summary>
		public string FnSIPGroupDN(bool includeTableName = false) { var c = "SIP_Group_DN"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSIPGroupDNCAIRS(bool includeTableName = false) { var c = "SIP_Group_DN_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "SIP_Group_Type", the last of the SIP-prefixed columns.
		/// </summary>
		public string FnSIPGroupType(bool includeTableName = false) { var c = "SIP_Group_Type"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSIPGroupTypeCAIRS(bool includeTableName = false) { var c = "SIP_Group_Type_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "CICM_User". Its partner is "CICM_User_CAIRS".
		/// </summary>
		public string FnCICMUser(bool includeTableName = false) { var c = "CICM_User"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnCICMUserCAIRS(bool includeTableName = false) { var c = "CICM_User_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Enterprise", or "ConfiguredSetDataSync.Enterprise" when qualified.
		/// </summary>
		public string FnEnterprise(bool includeTableName = false) { var c = "Enterprise"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnEnterpriseCAIRS(bool includeTableName = false) { var c = "Enterprise_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "LineClassCodeGUID". This is a different column from "DataLineClassCodeGUID"
		/// next and from "LCC" further down.
		/// </summary>
		public string FnLineClassCodeGUID(bool includeTableName = false) { var c = "LineClassCodeGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnLineClassCodeGUIDCAIRS(bool includeTableName = false) { var c = "LineClassCodeGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "DataLineClassCodeGUID". Its partner is "DataLineClassCodeGUID_CAIRS".
		/// </summary>
		public string FnDataLineClassCodeGUID(bool includeTableName = false) { var c = "DataLineClassCodeGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDataLineClassCodeGUIDCAIRS(bool includeTableName = false) { var c = "DataLineClassCodeGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Switch_Hunt_Group". This is separate from the single-word "Hunt".
		/// </summary>
		public string FnSwitchHuntGroup(bool includeTableName = false) { var c = "Switch_Hunt_Group"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnSwitchHuntGroupCAIRS(bool includeTableName = false) { var c = "Switch_Hunt_Group_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Start of a run of short upper-case names returned as written. FnLHK gives "LHK", or
		/// "ConfiguredSetDataSync.LHK" with true.
		/// </summary>
		public string FnLHK(bool includeTableName = false) { var c = "LHK"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnLHKCAIRS(bool includeTableName = false) { var c = "LHK_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "FDN". Its partner is "FDN_CAIRS".
		/// </summary>
		public string FnFDN(bool includeTableName = false) { var c = "FDN"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnFDNCAIRS(bool includeTableName = false) { var c = "FDN_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "DES". Only the column name; the class does no processing of any value.
		/// </summary>
		public string FnDES(bool includeTableName = false) { var c = "DES"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnDESCAIRS(bool includeTableName = false) { var c = "DES_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "LNRS". Its partner is "LNRS_CAIRS".
		/// </summary>
		public string FnLNRS(bool includeTableName = false) { var c = "LNRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnLNRSCAIRS(bool includeTableName = false) { var c = "LNRS_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "LPK", or "ConfiguredSetDataSync.LPK" when qualified.
		/// </summary>
		public string FnLPK(bool includeTableName = false) { var c = "LPK"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnLPKCAIRS(bool includeTableName = false) { var c = "LPK_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "RCO". Its partner is "RCO_CAIRS".
		/// </summary>
		public string FnRCO(bool includeTableName = false) { var c = "RCO"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnRCOCAIRS(bool includeTableName = false) { var c = "RCO_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "AST". Its partner is "AST_CAIRS".
		/// </summary>
		public string FnAST(bool includeTableName = false) { var c = "AST"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnASTCAIRS(bool includeTableName = false) { var c = "AST_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "IAPG", the last of this run of short upper-case names.
		/// </summary>
		public string FnIAPG(bool includeTableName = false) { var c = "IAPG"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnIAPGCAIRS(bool includeTableName = false) { var c = "IAPG_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "VoiceMail", two words joined without an underscore, unlike most multi-word text
		/// columns in this class.
		/// </summary>
		public string FnVoiceMail(bool includeTableName = false) { var c = "VoiceMail"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnVoiceMailCAIRS(bool includeTableName = false) { var c = "VoiceMail_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "CallPickUpGroupMemberGUID". The member column is distinct from the group column
		/// next.
		/// </summary>
		public string FnCallPickUpGroupMemberGUID(bool includeTableName = false) { var c = "CallPickUpGroupMemberGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnCallPickUpGroupMemberGUIDCAIRS(bool includeTableName = false) { var c = "CallPickUpGroupMemberGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "CallPickUpGroupGUID". "CallPickUpGroupMemberGUID" contains "CallPickUpGroup" as
		/// a leading part, so a prefix match on that text would select both columns.
		/// </summary>
		public string FnCallPickUpGroupGUID(bool includeTableName = false) { var c = "CallPickUpGroupGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnCallPickUpGroupGUIDCAIRS(bool includeTableName = false) { var c = "CallPickUpGroupGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "CPU_Options". This is separate from the plain "Options" column below.
		/// </summary>
		public string FnCPUOptions(bool includeTableName = false) { var c = "CPU_Options"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnCPUOptionsCAIRS(bool includeTableName = false) { var c = "CPU_Options_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "IntercomGroupMemberGUID". Member and group columns follow the same split as the
		/// call pick-up pair.
		/// </summary>
		public string FnIntercomGroupMemberGUID(bool includeTableName = false) { var c = "IntercomGroupMemberGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnIntercomGroupMemberGUIDCAIRS(bool includeTableName = false) { var c = "IntercomGroupMemberGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "IntercomGroupGUID", or "ConfiguredSetDataSync.IntercomGroupGUID" with true.
		/// </summary>
		public string FnIntercomGroupGUID(bool includeTableName = false) { var c = "IntercomGroupGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnIntercomGroupGUIDCAIRS(bool includeTableName = false) { var c = "IntercomGroupGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Intercom_Address". It uses an underscore, unlike the intercom GUID columns.
		/// </summary>
		public string FnIntercomAddress(bool includeTableName = false) { var c = "Intercom_Address"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnIntercomAddressCAIRS(bool includeTableName = false) { var c = "Intercom_Address_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "AcdGroupGUID". "Acd" is written in mixed case, so the string differs from a
		/// fully upper-case spelling.
		/// </summary>
		public string FnAcdGroupGUID(bool includeTableName = false) { var c = "AcdGroupGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnAcdGroupGUIDCAIRS(bool includeTableName = false) { var c = "AcdGroupGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Options". It has the single-word name and "CPU_Options" has the prefixed one.
		/// </summary>
		public string FnOptions(bool includeTableName = false) { var c = "Options"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnOptionsCAIRS(bool includeTableName = false) { var c = "Options_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "LCC". This is a different column from "LineClassCodeGUID" and
		/// "DataLineClassCodeGUID".
		/// </summary>
		public string FnLCC(bool includeTableName = false) { var c = "LCC"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnLCCCAIRS(bool includeTableName = false) { var c = "LCC_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Expansion_Module". It is also the leading part of "Expansion_Module_Count", so
		/// prefix or StartsWith matching on this text would hit both columns.
		/// </summary>
		public string FnExpansionModule(bool includeTableName = false) { var c = "Expansion_Module"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnExpansionModuleCAIRS(bool includeTableName = false) { var c = "Expansion_Module_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Expansion_Module_Count". Its partner is "Expansion_Module_Count_CAIRS".
		/// </summary>
		public string FnExpansionModuleCount(bool includeTableName = false) { var c = "Expansion_Module_Count"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnExpansionModuleCountCAIRS(bool includeTableName = false) { var c = "Expansion_Module_Count_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "BuildingGUID". It is followed by Floor, Room and Jack, each a single word.
		/// </summary>
		public string FnBuildingGUID(bool includeTableName = false) { var c = "BuildingGUID"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnBuildingGUIDCAIRS(bool includeTableName = false) { var c = "BuildingGUID_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Floor", or "ConfiguredSetDataSync.Floor" when qualified.
		/// </summary>
		public string FnFloor(bool includeTableName = false) { var c = "Floor"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnFloorCAIRS(bool includeTableName = false) { var c = "Floor_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Room". Its partner is "Room_CAIRS".
		/// </summary>
		public string FnRoom(bool includeTableName = false) { var c = "Room"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnRoomCAIRS(bool includeTableName = false) { var c = "Room_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Jack". Its partner is "Jack_CAIRS".
		/// </summary>
		public string FnJack(bool includeTableName = false) { var c = "Jack"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnJackCAIRS(bool includeTableName = false) { var c = "Jack_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// First of a numbered series running from 1 through 3: "Connectivity_Misc_1". It has the
		/// same shape as the other Misc series.
		/// </summary>
		public string FnConnectivityMisc1(bool includeTableName = false) { var c = "Connectivity_Misc_1"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnConnectivityMisc1CAIRS(bool includeTableName = false) { var c = "Connectivity_Misc_1_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Connectivity_Misc_2". Its partner is "Connectivity_Misc_2_CAIRS".
		/// </summary>
		public string FnConnectivityMisc2(bool includeTableName = false) { var c = "Connectivity_Misc_2"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnConnectivityMisc2CAIRS(bool includeTableName = false) { var c = "Connectivity_Misc_2_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// "Connectivity_Misc_3" is the last of its series.
		/// </summary>
		public string FnConnectivityMisc3(bool includeTableName = false) { var c = "Connectivity_Misc_3"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnConnectivityMisc3CAIRS(bool includeTableName = false) { var c = "Connectivity_Misc_3_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "BFTN" as written. With true it gives "ConfiguredSetDataSync.BFTN".
		/// </summary>
		public string FnBFTN(bool includeTableName = false) { var c = "BFTN"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnBFTNCAIRS(bool includeTableName = false) { var c = "BFTN_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "Channel". This is separate from "Button_Channel" earlier, so pick the method by
		/// the exact column intended.
		/// </summary>
		public string FnChannel(bool includeTableName = false) { var c = "Channel"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		public string FnChannelCAIRS(bool includeTableName = false) { var c = "Channel_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Returns "PrimaryExtension", written without an underscore. The last pair in the class.
		/// </summary>
		public string FnPrimaryExtension(bool includeTableName = false) { var c = "PrimaryExtension"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
		/// <summary>
		/// Final method. Trace with true: "PrimaryExtension_CAIRS" becomes
		/// "ConfiguredSetDataSync.PrimaryExtension_CAIRS".
		/// </summary>
		public string FnPrimaryExtensionCAIRS(bool includeTableName = false) { var c = "PrimaryExtension_CAIRS"; if (includeTableName) { c = "ConfiguredSetDataSync." + c; } return c;}
    }
}
