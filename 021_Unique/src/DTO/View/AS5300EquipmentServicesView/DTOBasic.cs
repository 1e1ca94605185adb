/*
 * Maps one row of the AS5300EquipmentServicesView view onto a serializable object. A row pairs
 * owner and switch fields with an equipment item's name, quantity, costs, dates and notes. Unlike
 * the neighbouring DTOs, every table and column name is a string literal written into the
 * attributes, with no SchemaDef constants. Each name therefore appears twice here and once more in
 * SchemaName.cs. Copy returns a detached duplicate.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.AS5300EquipmentServicesView
{
    /// <summary>
    /// ExplicitColumns keeps NPoco to properties that carry its Column attribute, so an unannotated
    /// property is ignored by that mapper.
    /// </summary>
    [Serializable()]
    [TableName("AS5300EquipmentServicesView")]
    [TableOrView("AS5300EquipmentServicesView")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Switch_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Switch_Name")]
        public string SwitchName { get; set; }

        [Unique.Lib.NPoco.Column("First_Name")]
        [Unique.Utilities.DTO.Reflection.Column("First_Name")]
        public string FirstName { get; set; }

        [Unique.Lib.NPoco.Column("Last_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
        public string LastName { get; set; }

        [Unique.Lib.NPoco.Column("Directory_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        /// <summary>
        /// This column name has no underscores, unlike most here, and it must be matched exactly if
        /// it is renamed in any of the places that spell it.
        /// </summary>
        [Unique.Lib.NPoco.Column("EquipmentServiceType")]
        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceType")]
        public string EquipmentServiceType { get; set; }

        [Unique.Lib.NPoco.Column("Equipment_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Equipment_Name")]
        public string EquipmentName { get; set; }

        /// <summary>
        /// Quantity and both cost columns are nullable decimals, so a missing figure can be held as
        /// null instead of being stored as zero.
        /// </summary>
        [Unique.Lib.NPoco.Column("Quantity")]
        [Unique.Utilities.DTO.Reflection.Column("Quantity")]
        public decimal? Quantity { get; set; }

        [Unique.Lib.NPoco.Column("Adjusted_One_Time_Cost")]
        [Unique.Utilities.DTO.Reflection.Column("Adjusted_One_Time_Cost")]
        public decimal? AdjustedOneTimeCost { get; set; }

        [Unique.Lib.NPoco.Column("Adjusted_Recurring_Cost")]
        [Unique.Utilities.DTO.Reflection.Column("Adjusted_Recurring_Cost")]
        public decimal? AdjustedRecurringCost { get; set; }

        [Unique.Lib.NPoco.Column("Install_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Install_Date")]
        public DateTime? InstallDate { get; set; }

        [Unique.Lib.NPoco.Column("Delete_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Delete_Date")]
        public DateTime? DeleteDate { get; set; }

        [Unique.Lib.NPoco.Column("Serial_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Serial_Number")]
        public string SerialNumber { get; set; }

        [Unique.Lib.NPoco.Column("Location")]
        [Unique.Utilities.DTO.Reflection.Column("Location")]
        public string Location { get; set; }

        [Unique.Lib.NPoco.Column("Notes")]
        [Unique.Utilities.DTO.Reflection.Column("Notes")]
        public string Notes { get; set; }

        /// <summary>
        /// A shallow MemberwiseClone; the fields are strings, a Guid and nullable value types, so
        /// the copy shares nothing that can be changed in place.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
