/*
 * Describes one row of the EquipmentServiceMainDropdownDynamic view. Its six columns, their types
 * and the property names match the EquipmentServiceMainDropdown types. SchemaDef and SchemaName
 * give the names, DTOBasic maps a row, and Query binds CommonQuery to that row type. Only the view
 * name string differs, so each type sits in its own namespace.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.EquipmentServiceMainDropdownDynamic
{
    /// <summary>
    /// The column constants have the same values as in the EquipmentServiceMainDropdown namespace.
    /// Only TableOrViewName differs.
    /// </summary>
    public class SchemaDef
    {
		public const string TableOrViewName = "EquipmentServiceMainDropdownDynamic";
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
            return "EquipmentServiceMainDropdownDynamic";
        }

        /// <summary>
        /// FnGUID(true) returns "EquipmentServiceMainDropdownDynamic.GUID". The prefix is what
        /// separates these names from the non-dynamic dropdown view's names.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string name = "GUID";
            if (includeTableName) name = "EquipmentServiceMainDropdownDynamic." + name;
            return name;
        }
        public string FnEquipmentName(bool includeTableName = false) {
            string name = "Equipment_Name";
            if (includeTableName) name = "EquipmentServiceMainDropdownDynamic." + name;
            return name;
        }
        public string FnPartName(bool includeTableName = false) {
            string name = "Part_Name";
            if (includeTableName) name = "EquipmentServiceMainDropdownDynamic." + name;
            return name;
        }
        public string FnBilledAssignmentGUID(bool includeTableName = false) {
            string name = "BilledAssignmentGUID";
            if (includeTableName) name = "EquipmentServiceMainDropdownDynamic." + name;
            return name;
        }
        public string FnOneTimeCost(bool includeTableName = false) {
            string name = "One_Time_Cost";
            if (includeTableName) name = "EquipmentServiceMainDropdownDynamic." + name;
            return name;
        }
        public string FnRecurringCost(bool includeTableName = false) {
            string name = "Recurring_Cost";
            if (includeTableName) name = "EquipmentServiceMainDropdownDynamic." + name;
            return name;
        }

    }

    /// <summary>
    /// The view name in these attributes decides which source is read. The property mappings are
    /// the same as in the non-dynamic dropdown type.
    /// </summary>
    [Serializable]
    [TableOrView("EquipmentServiceMainDropdownDynamic")]
    [TableName("EquipmentServiceMainDropdownDynamic")]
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
        /// A non-nullable Guid, while both cost columns below accept null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
        [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
        public Guid BilledAssignmentGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("One_Time_Cost")]
        [Unique.Lib.NPoco.Column("One_Time_Cost")]
        public decimal? OneTimeCost { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Recurring_Cost")]
        [Unique.Lib.NPoco.Column("Recurring_Cost")]
        public decimal? RecurringCost { get; set; }

        /// <summary>
        /// A shallow copy whose members are all value types or strings, so changing the copy never
        /// alters the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Inherits everything from CommonQuery, with this namespace's DTOBasic as the row type.
    /// </summary>
    public class Query: CommonQuery<DTOBasic>
    {
    }
}
