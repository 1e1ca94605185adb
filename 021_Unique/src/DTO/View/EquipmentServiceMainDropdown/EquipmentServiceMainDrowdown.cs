/*
 * Describes one row of the EquipmentServiceMainDropdown view: a GUID, equipment and part names, a
 * billed-assignment key and two costs. SchemaDef and SchemaName give the view and column names,
 * DTOBasic maps a row through paired Column attributes, and Query binds CommonQuery to that row
 * type. The name strings are repeated as separate literals in each of those places.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.EquipmentServiceMainDropdown
{
    /// <summary>
    /// Compile-time names. They are not linked to SchemaName or to the attributes, so a rename has
    /// to be made in each place.
    /// </summary>
    public class SchemaDef
    {
		public const string TableOrViewName = "EquipmentServiceMainDropdown";
        public const string FdGUID = "GUID";
        public const string FdEquipmentName = "Equipment_Name";
        public const string FdPartName = "Part_Name";
        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
        public const string FdOneTimeCost = "One_Time_Cost";
        public const string FdRecurringCost = "Recurring_Cost";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "EquipmentServiceMainDropdown";
        }

        /// <summary>
        /// FnGUID(true) returns "EquipmentServiceMainDropdown.GUID", and FnGUID() returns just
        /// "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string name = "GUID";
            if (includeTableName) name = "EquipmentServiceMainDropdown." + name;
            return name;
        }
        public string FnEquipmentName(bool includeTableName = false) {
            string name = "Equipment_Name";
            if (includeTableName) name = "EquipmentServiceMainDropdown." + name;
            return name;
        }
        public string FnPartName(bool includeTableName = false) {
            string name = "Part_Name";
            if (includeTableName) name = "EquipmentServiceMainDropdown." + name;
            return name;
        }
        public string FnBilledAssignmentGUID(bool includeTableName = false) {
            string name = "BilledAssignmentGUID";
            if (includeTableName) name = "EquipmentServiceMainDropdown." + name;
            return name;
        }
        public string FnOneTimeCost(bool includeTableName = false) {
            string name = "One_Time_Cost";
            if (includeTableName) name = "EquipmentServiceMainDropdown." + name;
            return name;
        }
        public string FnRecurringCost(bool includeTableName = false) {
            string name = "Recurring_Cost";
            if (includeTableName) name = "EquipmentServiceMainDropdown." + name;
            return name;
        }

    }

    /// <summary>
    /// Both table attributes name the same view. With [ExplicitColumns], only properties carrying
    /// the Column attribute are mapped.
    /// </summary>
    [Serializable]
    [TableOrView("EquipmentServiceMainDropdown")]
    [TableName("EquipmentServiceMainDropdown")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Equipment_Name")]
        [Unique.Lib.NPoco.Column("Equipment_Name")]
        public string EquipmentName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Part_Name")]
        [Unique.Lib.NPoco.Column("Part_Name")]
        public string PartName { get; set; }

        /// <summary>
        /// A non-nullable Guid, so every instance holds a value here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
        [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
        public Guid BilledAssignmentGUID { get; set; }

        /// <summary>
        /// Both costs are decimal?, so a missing cost stays null instead of becoming 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("One_Time_Cost")]
        [Unique.Lib.NPoco.Column("One_Time_Cost")]
        public decimal? OneTimeCost { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Recurring_Cost")]
        [Unique.Lib.NPoco.Column("Recurring_Cost")]
        public decimal? RecurringCost { get; set; }

        /// <summary>
        /// A shallow copy, but all members are value types or strings, so the copy can be changed
        /// independently.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Has no members of its own; it ties CommonQuery to this DTOBasic.
    /// </summary>
    public class Query: CommonQuery<DTOBasic>
    {
    }
}
