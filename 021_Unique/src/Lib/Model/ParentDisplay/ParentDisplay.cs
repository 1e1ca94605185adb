/*
 * Wraps each Display model of the switch, script and sync tables in a subclass of the same name,
 * and gives the parent tables extra collection properties that describe their child rows. Each
 * collection's ForeignKey attribute pairs a column of this record, usually GUID, with a column of
 * a named child table. The Ignore marker keeps the property out of column mapping, so these
 * classes add no columns of their own. Element types written without a namespace resolve to
 * classes in this namespace, which can carry collections of their own, so a tree can nest several
 * levels deep; fully qualified Display element types stop the nesting at that level. Nothing here
 * fills the collections, so an instance no other code touches keeps them null.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Empty subclasses like this one take every member from their Display base unchanged. They
    /// give the type a name in this namespace, so code here that names it without a namespace gets
    /// this class rather than the Display one.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchReports_EWSD_SetDevice : Unique.Lib.Model.Display.SwitchReports_EWSD_SetDevice
    {
    }

    /// <summary>
    /// Parent of five child sets, all matched on this request's GUID. Only the capture set and the
    /// follow-on request set use element types from this namespace, so only those can nest further.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchRequest : Unique.Lib.Model.Display.SwitchRequest
    {
        /// <summary>
        /// Rows of the SwitchPortCaptureMain table whose RequestGUID equals this request's GUID.
        /// The element type is unqualified, so it resolves to a class in this namespace rather than
        /// in Display.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchPortCaptureMain", TargetColumn = "RequestGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<SwitchPortCaptureMain> SwitchPortCaptureMainRecords { get; set; }
        /// <summary>
        /// Self-reference: requests whose PrecursorGUID holds this request's GUID. The element type
        /// is this same class, so each follower can carry followers of its own. For example, if B
        /// names A as precursor and C names B, the tree nests as A holding B holding C.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchRequest", TargetColumn = "PrecursorGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<SwitchRequest> SwitchRequestRecords { get; set; }
        /// <summary>
        /// Log rows are typed as the Display model, so they carry no child collections, even though
        /// a SwitchRequestLog subclass exists in this namespace.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchRequestLog", TargetColumn = "RequestGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchRequestLog> SwitchRequestLogRecords { get; set; }
        /// <summary>
        /// Parameter rows link back through RequestGUID, the same column name the capture, log and
        /// return value sets use. As a result, all four sets are selected by one value, this
        /// request's GUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchRequestParameter", TargetColumn = "RequestGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchRequestParameter> SwitchRequestParameterRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchRequestReturnValue", TargetColumn = "RequestGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchRequestReturnValue> SwitchRequestReturnValueRecords { get; set; }
    }

    /// <summary>
    /// The ParentDisplay log class adds nothing; SwitchRequest above refers to the Display log type
    /// directly.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchRequestLog : Unique.Lib.Model.Display.SwitchRequestLog
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchRequestParameter : Unique.Lib.Model.Display.SwitchRequestParameter
    {
    }
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchRequestParameterDetailed : Unique.Lib.Model.Display.SwitchRequestParameterDetailed
    {
    }
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchRequestReturnValue : Unique.Lib.Model.Display.SwitchRequestReturnValue
    {
    }
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptActionArgAssoc : Unique.Lib.Model.Display.SwitchScriptActionArgAssoc
    {
    }

    /// <summary>
    /// Parent of argument associations, which point back through an abbreviated column name.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptActionAssoc : Unique.Lib.Model.Display.SwitchScriptActionAssoc
    {
        /// <summary>
        /// The TargetColumn must match the table's column spelling, SwitchScriptActnAssocGUID, not
        /// the property or class naming. A mismatch would silently link to nothing.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchScriptActionArgAssoc", TargetColumn = "SwitchScriptActnAssocGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchScriptActionArgAssoc> SwitchScriptActionArgAssocRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptActionAssociation : Unique.Lib.Model.Display.SwitchScriptActionAssociation
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptArgsToParameter : Unique.Lib.Model.Display.SwitchScriptArgsToParameter
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptAssociation : Unique.Lib.Model.Display.SwitchScriptAssociation
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptCode : Unique.Lib.Model.Display.SwitchScriptCode
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptHistory : Unique.Lib.Model.Display.SwitchScriptHistory
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptHistoryDetail : Unique.Lib.Model.Display.SwitchScriptHistoryDetail
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptLookup : Unique.Lib.Model.Display.SwitchScriptLookup
    {
    }

    /// <summary>
    /// Hub of the script tables: eight collections, each matched on this script's GUID against a
    /// script column in the child table.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptMain : Unique.Lib.Model.Display.SwitchScriptMain
    {
        /// <summary>
        /// SwitchSyncProject resolves to the class in this namespace, so each project brings its
        /// logs, recurrence schedules and other children. This gives a script, project, log chain.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncProject", TargetColumn = "ScriptGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<SwitchSyncProject> SwitchSyncProjectRecords { get; set; }

        /// <summary>
        /// TargetTable names the database table, Profile_Switch_Script_Association, which is
        /// spelled differently from the element type. Renaming a class does not change the table
        /// this collection refers to.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Profile_Switch_Script_Association", TargetColumn = "ScriptGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.ProfileSwitchScriptAssoc> ProfileSwitchScriptAssocRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchScriptActionAssoc", TargetColumn = "SwitchScriptGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<SwitchScriptActionAssoc> SwitchScriptActionAssocRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchScriptCode", TargetColumn = "ScriptGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchScriptCode> SwitchScriptCodeRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchScriptParameter", TargetColumn = "ScriptGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<SwitchScriptParameter> SwitchScriptParameterRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchScriptTableAssoc", TargetColumn = "ScriptGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchScriptTableAssoc> SwitchScriptTableAssocRecords { get; set; }
        /// <summary>
        /// This set and the next share table and element type and differ only in the target column.
        /// This one matches ScriptGUID, the next matches CancelScriptGUID. A workflow row whose
        /// ScriptGUID and CancelScriptGUID both hold this script's GUID belongs to both sets.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchScriptWorkFlowAssoc", TargetColumn = "ScriptGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<SwitchScriptWorkFlowAssoc> SwitchScriptWorkFlowAssocRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchScriptWorkFlowAssoc", TargetColumn = "CancelScriptGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<SwitchScriptWorkFlowAssoc> SwitchScriptWorkFlowAssoc_CancelScript_Records { get; set; }
    }

    /// <summary>
    /// Unlike the other parents, both links start from columns other than GUID.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptParameter : Unique.Lib.Model.Display.SwitchScriptParameter
    {
        /// <summary>
        /// Keyed on ScriptGUID rather than GUID, so every argument association of the same script
        /// matches, whichever parameter it names.
        /// </summary>
        [ForeignKey(SourceColumn = "ScriptGUID", TargetTable = "SwitchScriptActionArgAssoc", TargetColumn = "ScriptGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchScriptActionArgAssoc> SwitchScriptActionArgAssocRecords { get; set; }
        /// <summary>
        /// Matched on the name alone, so a parameter named X collects X rows from any script. An
        /// argument row falls under both links of this parameter only when its ScriptGUID and its
        /// Parameter_Name both match.
        /// </summary>
        [ForeignKey(SourceColumn = "Parameter_Name", TargetTable = "SwitchScriptActionArgAssoc", TargetColumn = "Parameter_Name"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchScriptActionArgAssoc> Parameter_Name_SwitchScriptActionArgAssoc_Parameter_Name_Records { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptRelease : Unique.Lib.Model.Display.SwitchScriptRelease
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptTableAssoc : Unique.Lib.Model.Display.SwitchScriptTableAssoc
    {
    }

    /// <summary>
    /// Used as the element type of both workflow sets in SwitchScriptMain, so the normal and the
    /// cancel workflows each carry these field collections.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptWorkFlowAssoc : Unique.Lib.Model.Display.SwitchScriptWorkFlowAssoc
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchScriptWorkFlowAssocFld", TargetColumn = "ScriptWorkFlowGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchScriptWorkFlowAssocFld> SwitchScriptWorkFlowAssocFldRecords { get; set; }

        /// <summary>
        /// The table SwitchScriptWorkFlowAssociationCancelFld differs from the abbreviated class
        /// name. This set links through CancelScriptWorkFlowGUID, while the plain field set above
        /// uses ScriptWorkFlowGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchScriptWorkFlowAssociationCancelFld", TargetColumn = "CancelScriptWorkFlowGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchScrptWrkFloAssocCanclFld> SwitchScrptWrkFloAssocCanclFldRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptWorkFlowAssocFld : Unique.Lib.Model.Display.SwitchScriptWorkFlowAssocFld
    {
    }
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScrptWrkFloAssocCanclFld : Unique.Lib.Model.Display.SwitchScrptWrkFloAssocCanclFld
    {
    }

    /// <summary>
    /// A setting definition's GUID is the SettingGUID of both common and global setting rows. These
    /// rows come from two tables, so they are held as two separate sets.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSettingDefinition : Unique.Lib.Model.Display.SwitchSettingDefinition
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchCommonSetting", TargetColumn = "SettingGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchCommonSetting> SwitchCommonSettingRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchGlobalSetting", TargetColumn = "SettingGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchGlobalSetting> SwitchGlobalSettingRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSettingsCisco : Unique.Lib.Model.Display.SwitchSettingsCisco
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSiteAssoc : Unique.Lib.Model.Display.SwitchSiteAssoc
    {
    }

    /// <summary>
    /// Parent of package, switch and feature rows, which all point back to this software load by
    /// its GUID.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSoftwareLoad : Unique.Lib.Model.Display.SwitchSoftwareLoad
    {
        /// <summary>
        /// The child column here is Software_Load_GUID with underscores, while the Switch table
        /// below uses SoftwareLoadGUID. Each TargetColumn follows its own table's spelling.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchPackageBySoftwareLoad", TargetColumn = "Software_Load_GUID"), Ignore]
        public System.Collections.Generic.IEnumerable<SwitchPackageBySoftwareLoad> SwitchPackageBySoftwareLoadRecords { get; set; }
        /// <summary>
        /// Switch is unqualified and resolves to a class in this namespace; the matching table is
        /// named Switch.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "Switch", TargetColumn = "SoftwareLoadGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Switch> SwitchRecords { get; set; }
        /// <summary>
        /// The table is SwitchFeatureSoftwareAssociation, while the element type uses the shorter
        /// SwitchFeatureSoftwareAssoc.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchFeatureSoftwareAssociation", TargetColumn = "Software_Load_GUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchFeatureSoftwareAssoc> SwitchFeatureSoftwareAssocRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSpecificDef : Unique.Lib.Model.Display.SwitchSpecificDef
    {
    }

    /// <summary>
    /// A speed dial group is referenced from directory lines in two slots and owns its member rows.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSpeedDialGroup : Unique.Lib.Model.Display.SwitchSpeedDialGroup
    {
        /// <summary>
        /// Each directory line has two group slots, SwitchSpeedDialGroup1GUID and
        /// SwitchSpeedDialGroup2GUID, and each slot gets its own collection. A line naming this
        /// group in both slots is listed in both sets. The table is DirectoryLineProperties; the
        /// element type is DirectoryLineProperty.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "SwitchSpeedDialGroup1GUID"), Ignore]
        public System.Collections.Generic.IEnumerable<DirectoryLineProperty> DirectoryLinePropertyRecords { get; set; }

        [ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "SwitchSpeedDialGroup2GUID"), Ignore]
        public System.Collections.Generic.IEnumerable<DirectoryLineProperty> DirectoryLineProperty_SwitchSpeedDialGroup2_Records { get; set; }

        /// <summary>
        /// Member rows are typed as the Display model, so no nesting continues below them.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSpeedDialGroupMember", TargetColumn = "SwitchSpeedDialGroupGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchSpeedDialGroupMember> SwitchSpeedDialGroupMemberRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSpeedDialGroupDataSync : Unique.Lib.Model.Display.SwitchSpeedDialGroupDataSync
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSpeedDialGroupMember : Unique.Lib.Model.Display.SwitchSpeedDialGroupMember
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSpeedDialGroupView : Unique.Lib.Model.Display.SwitchSpeedDialGroupView
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSync_CS2100_Port : Unique.Lib.Model.Display.SwitchSync_CS2100_Port
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSync_EWSD_HuntGroup : Unique.Lib.Model.Display.SwitchSync_EWSD_HuntGroup
    {
    }
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSync_EWSD_KeyFeature : Unique.Lib.Model.Display.SwitchSync_EWSD_KeyFeature
    {
    }


    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSync_EWSD_Port : Unique.Lib.Model.Display.SwitchSync_EWSD_Port
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSync_EWSD_SetDevice : Unique.Lib.Model.Display.SwitchSync_EWSD_SetDevice
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncAdvancedDefault : Unique.Lib.Model.Display.SwitchSyncAdvancedDefault
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncAdvancedInstance : Unique.Lib.Model.Display.SwitchSyncAdvancedInstance
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncDaily : Unique.Lib.Model.Display.SwitchSyncDaily
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncFieldAssociation : Unique.Lib.Model.Display.SwitchSyncFieldAssociation
    {
    }

    /// <summary>
    /// A sync history run is the parent of its change links, its sync requests and its last runtime
    /// rows, all through SwitchSyncHistoryGUID.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncHistory : Unique.Lib.Model.Display.SwitchSyncHistory
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncHistoryChangeAssoc", TargetColumn = "SwitchSyncHistoryGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchSyncHistoryChangeAssoc> SwitchSyncHistoryChangeAssocRecords { get; set; }
        /// <summary>
        /// SwitchSyncRequest is unqualified and resolves to a class in this namespace, so requests
        /// here can carry whatever collections that class declares.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncRequest", TargetColumn = "SwitchSyncHistoryGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<SwitchSyncRequest> SwitchSyncRequestRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncScheduleLastRuntime", TargetColumn = "SwitchSyncHistoryGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchSyncScheduleLastRuntime> SwitchSyncScheduleLastRuntimeRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncHistoryChangeAssoc : Unique.Lib.Model.Display.SwitchSyncHistoryChangeAssoc
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncHuntGroupList : Unique.Lib.Model.Display.SwitchSyncHuntGroupList
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncImportLog : Unique.Lib.Model.Display.SwitchSyncImportLog
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncKeyFeatureList : Unique.Lib.Model.Display.SwitchSyncKeyFeatureList
    {
    }

    /// <summary>
    /// A log links to advanced instances and detail rows through SwitchSyncLogGUID.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncLog : Unique.Lib.Model.Display.SwitchSyncLog
    {
        /// <summary>
        /// Advanced instances hang off a log, while advanced defaults hang off a project in
        /// SwitchSyncProject. An instance is therefore reached through its log, not directly from
        /// the project.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncAdvancedInstance", TargetColumn = "SwitchSyncLogGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchSyncAdvancedInstance> SwitchSyncAdvancedInstanceRecords { get; set; }
        /// <summary>
        /// The table is SwitchSyncLogDetails in plural form; the element type is singular.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncLogDetails", TargetColumn = "SwitchSyncLogGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchSyncLogDetail> SwitchSyncLogDetailRecords { get; set; }
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncLog_EWSD : Unique.Lib.Model.Display.SwitchSyncLog_EWSD
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncLogDetail : Unique.Lib.Model.Display.SwitchSyncLogDetail
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncLogFull : Unique.Lib.Model.Display.SwitchSyncLogFull
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncLogLastRan : Unique.Lib.Model.Display.SwitchSyncLogLastRan
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncMonthly : Unique.Lib.Model.Display.SwitchSyncMonthly
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncNSetDeviceList : Unique.Lib.Model.Display.SwitchSyncNSetDeviceList
    {
    }

    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncNSetMain : Unique.Lib.Model.Display.SwitchSyncNSetMain
    {
    }

    /// <summary>
    /// Reached from SwitchScriptMain. Its log and recurrence sets use classes in this namespace, so
    /// the tree continues down to log children and schedule rows.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncProject : Unique.Lib.Model.Display.SwitchSyncProject
    {
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncAdvancedDefault", TargetColumn = "SwitchSyncProjectGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchSyncAdvancedDefault> SwitchSyncAdvancedDefaultRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncFieldAssociation", TargetColumn = "SwitchSyncProjectGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchSyncFieldAssociation> SwitchSyncFieldAssociationRecords { get; set; }
        /// <summary>
        /// Log rows point back through SyncProjectGUID, unlike the other four sets, which use
        /// SwitchSyncProjectGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncLog", TargetColumn = "SyncProjectGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<SwitchSyncLog> SwitchSyncLogRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncRecurrenceMain", TargetColumn = "SwitchSyncProjectGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<SwitchSyncRecurrenceMain> SwitchSyncRecurrenceMainRecords { get; set; }
        /// <summary>
        /// The table is SwitchSyncScriptArgs, while the element type is SwitchSyncScriptArg.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncScriptArgs", TargetColumn = "SwitchSyncProjectGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchSyncScriptArg> SwitchSyncScriptArgRecords { get; set; }
    }

    /// <summary>
    /// A recurrence row is the parent of its daily, weekly, monthly and yearly schedule rows.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncRecurrenceMain : Unique.Lib.Model.Display.SwitchSyncRecurrenceMain
    {
        /// <summary>
        /// All four schedule tables share the RequestMainGUID link to this row's GUID. Which of
        /// them hold matching rows depends on the data, not on this class.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncDaily", TargetColumn = "RequestMainGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchSyncDaily> SwitchSyncDailyRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncMonthly", TargetColumn = "RequestMainGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchSyncMonthly> SwitchSyncMonthlyRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncWeekly", TargetColumn = "RequestMainGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchSyncWeekly> SwitchSyncWeeklyRecords { get; set; }
        [ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchSyncYearly", TargetColumn = "RequestMainGUID"), Ignore]
        public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchSyncYearly> SwitchSyncYearlyRecords { get; set; }
    }
}
