/*
 * Builds a fixed catalogue of bulk change targets and of the GUID fields that are filled by
 * looking up a name. The constructor fills the lookup dictionary first, then adds one definition
 * per target through Add, each holding a single SchemaField for the target's own table. Each GUID
 * field named in the target lists (SiteGUID, CircuitTypeGUID, BuildingGUID and others) has a
 * lookup entry under the same key. Both dictionaries are built only in the constructor, so each
 * instance holds its own copies, and callers can still change their contents.
 */
using System.Collections.Generic;

namespace Unique.Framework.BulkChange.Definition
{
    /// <summary>
    /// The bulk change targets: for each its table, caption and the fields a bulk change may find
    /// records by, fill from a source file or set to a default (the table's columns but its key and
    /// the links no source names: parents, managers, officers); and the GUID fields filled by lookup
    /// (GlobalDependencyFieldDefinition: the record of the named table whose name column holds the
    /// source value).
    /// </summary>
    public class BulkChangeUtil
    {
        /// <summary>
        /// Both dictionaries must exist before their helper runs, because Add and AddGlobal write
        /// straight into them and would throw a NullReferenceException otherwise.
        /// </summary>
        public BulkChangeUtil()
        {
            GlobalDependencyFieldDefinition = new Dictionary<string, DependencyFieldDefinition>();
            // Keys are spelled exactly as in the target field lists, because the default string
            // comparer is case-sensitive. Here the name column shares the table's name, so the
            // query becomes "SELECT GUID, Site FROM Site".
            AddGlobal("SiteGUID", "Site", "Site");
            AddGlobal("BuildingGUID", "Building", "Building_Name");
            AddGlobal("BuildingTypeGUID", "BuildingType", "Building_Type");
            AddGlobal("CircuitTypeGUID", "CircuitType", "Circuit_Type");
            AddGlobal("TerminalTypeGUID", "TerminalType", "Terminal_Type");
            AddGlobal("OrganizationGUID", "OrgData", "Organization_Name");
            AddGlobal("SubscriberGUID", "SubscriberMain", "User_Name");
            AddGlobal("SwitchGUID", "Switch", "Switch_Name");

            BulkChangeDefinition = new Dictionary<BulkChangeTargetType, BulkChangeDefinition>();
            // Site's field list has no GUID field, so none of its fields depends on a lookup
            // entry.
            Add(BulkChangeTargetType.Site, "Site", "Site",
                "Site", "Site_Description", "Site_Code", "Site_Level", "Site_911_Prefix", "Call_Pricing_Group", "Unit_Value", "Billing_Interval",
                "Round_First_Period", "Round_to_Next_Period", "Holidayset", "Hide_Site_In_Portal", "RAX", "CXGRP");
            // Circuit_Misc_1 to Circuit_Misc_40 are plain columns, while the four GUID fields
            // before them each have a lookup entry.
            Add(BulkChangeTargetType.Circuit, "Circuit", "Circuit",
                "Circuit_Name", "Circuit_Description", "CircuitTypeGUID", "SiteGUID", "OrganizationGUID", "SubscriberGUID", "Bandwidth", "Official",
                "Trouble_Restoration_Priority", "Default_Needed_Paths", "Notes",
                "Circuit_Misc_1", "Circuit_Misc_2", "Circuit_Misc_3", "Circuit_Misc_4", "Circuit_Misc_5", "Circuit_Misc_6", "Circuit_Misc_7", "Circuit_Misc_8",
                "Circuit_Misc_9", "Circuit_Misc_10", "Circuit_Misc_11", "Circuit_Misc_12", "Circuit_Misc_13", "Circuit_Misc_14", "Circuit_Misc_15", "Circuit_Misc_16",
                "Circuit_Misc_17", "Circuit_Misc_18", "Circuit_Misc_19", "Circuit_Misc_20", "Circuit_Misc_21", "Circuit_Misc_22", "Circuit_Misc_23", "Circuit_Misc_24",
                "Circuit_Misc_25", "Circuit_Misc_26", "Circuit_Misc_27", "Circuit_Misc_28", "Circuit_Misc_29", "Circuit_Misc_30", "Circuit_Misc_31", "Circuit_Misc_32",
                "Circuit_Misc_33", "Circuit_Misc_34", "Circuit_Misc_35", "Circuit_Misc_36", "Circuit_Misc_37", "Circuit_Misc_38", "Circuit_Misc_39", "Circuit_Misc_40");
            // SwitchGUID is the only lookup field here that no other target uses.
            Add(BulkChangeTargetType.Building, "Building", "Building",
                "Building_Name", "Description", "Directory_Building_Name", "BuildingTypeGUID", "SiteGUID", "SwitchGUID", "House_Number", "Prefix_Directional",
                "Street_Name", "Street_Suffix", "Post_Directional", "Address_Line_1", "Address_Line_2", "Address_Line_3", "Address_Line_4", "City", "County",
                "State", "ZIP", "Country", "Area_or_Zone", "Latitude", "Longitude", "Elevation",
                "Building_Misc_1", "Building_Misc_2", "Building_Misc_3", "Building_Misc_4", "Building_Misc_5");
            Add(BulkChangeTargetType.Terminal, "Terminal", "Terminal",
                "Terminal_Name", "Terminal_ID", "Terminal_Description", "TerminalTypeGUID", "BuildingGUID", "Floor", "Room", "Sort", "Notes",
                "Latitude", "Longitude", "Elevation",
                "Terminal_Misc_1", "Terminal_Misc_2", "Terminal_Misc_3", "Terminal_Misc_4", "Terminal_Misc_5", "Terminal_Misc_6", "Terminal_Misc_7", "Terminal_Misc_8",
                "Terminal_Misc_9", "Terminal_Misc_10", "Terminal_Misc_11", "Terminal_Misc_12", "Terminal_Misc_13", "Terminal_Misc_14", "Terminal_Misc_15", "Terminal_Misc_16",
                "Terminal_Misc_17");
        }

        /// <summary>The definition of each target (an indexed property: BulkChangeDefinition(target) in VB).</summary>
        public Dictionary<BulkChangeTargetType, BulkChangeDefinition> BulkChangeDefinition { get; private set; }

        /// <summary>
        /// Keyed by the GUID field name that a target's field list carries, so a field's lookup is
        /// found by its own name.
        /// </summary>
        public Dictionary<string, DependencyFieldDefinition> GlobalDependencyFieldDefinition { get; private set; }

        /// <summary>
        /// Calling this twice for the same target makes Dictionary.Add throw an ArgumentException.
        /// </summary>
        private void Add(BulkChangeTargetType target, string table, string caption, params string[] fields)
        {
            // The params array becomes the SchemaField's Fields directly, and its order is the
            // order in which the fields were passed.
            BulkChangeDefinition.Add(target, new BulkChangeDefinition
            {
                TargetKey = target,
                Table = table,
                Caption = caption,
                CommonFields = new[] { new SchemaField { TableName = table, Fields = fields } }
            });
        }

        /// <summary>
        /// nameField becomes both the single dependency field and the second column of the query,
        /// so lookup results carry GUID plus that name.
        /// </summary>
        private void AddGlobal(string field, string table, string nameField)
        {
            // For BuildingGUID the query reads "SELECT GUID, Building_Name FROM Building", and
            // GuidFieldName points at its first column.
            GlobalDependencyFieldDefinition.Add(field, new DependencyFieldDefinition
            {
                Field = field,
                DependencyFields = new[] { new SchemaField { TableName = table, Fields = new[] { nameField } } },
                Query = "SELECT GUID, " + nameField + " FROM " + table,
                GuidFieldName = "GUID"
            });
        }
    }
}
