/*
 * Maps one row of the SwitchSyncSetDeviceButtonList view to an object, for both the program's
 * reflection utilities and NPoco. Unlike the SwitchSyncNSetMain DTO, it gives column names as
 * literals rather than constants from a schema class.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;


namespace Unique.DTO.View.SwitchSyncSetDeviceButtonList
{
    [Serializable]
    [TableOrView("SwitchSyncSetDeviceButtonList")]
    [TableName("SwitchSyncSetDeviceButtonList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Non-nullable here, while the SwitchSyncNSetMain DTO types DirectoryLineGUID as Guid?, so
        /// a new object holds Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLineGUID")]
        [Unique.Lib.NPoco.Column("DirectoryLineGUID")]
        public Guid DirectoryLineGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("NumberPlanListingGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
        public Guid NumberPlanListingGUID { get; set; }

        /// <summary>
        /// This column name lacks the GUID suffix that the SwitchSyncNSet schemas use for the same
        /// field, so their SchemaDef constant cannot stand in for it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimaryDirectoryLineListing")]
        [Unique.Lib.NPoco.Column("PrimaryDirectoryLineListing")]
        public Guid? PrimaryDirectoryLineListing { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public String DirectoryNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetGUID")]
        [Unique.Lib.NPoco.Column("SetGUID")]
        public Guid SetGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Appearance_Number")]
        [Unique.Lib.NPoco.Column("Call_Appearance_Number")]
        public Byte? CallAppearanceNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Number")]
        [Unique.Lib.NPoco.Column("Button_Number")]
        public Byte ButtonNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPickUp_GroupName")]
        [Unique.Lib.NPoco.Column("CallPickUp_GroupName")]
        public String CallPickUpGroupName { get; set; }

        /// <summary>
        /// This view spells the column "Ring_Type", unlike "RingType" in SwitchSyncNSetMain.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Ring_Type")]
        [Unique.Lib.NPoco.Column("Ring_Type")]
        public String RingType { get; set; }

        /// <summary>
        /// Makes a shallow copy. Every property is a value type or string, so changes to the copy
        /// do not reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
