/*
 * Holds one row of the PreventiveMaintenanceJobStandardSetImportProject view. Each property
 * carries matching NPoco and reflection Column attributes, and ExplicitColumns maps only those.
 * Unlike the standard set device row, it has no version column.
 */
using System;
using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PreventiveMaintenanceJobStandardSetImportProject
{
	  [Serializable]
	  [TableOrView("PreventiveMaintenanceJobStandardSetImportProject")]
	  [TableName("PreventiveMaintenanceJobStandardSetImportProject")]
	  [ExplicitColumns()]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
		,Unique.CoreBase.DTO.GUIDField
	  {

			[Unique.Utilities.DTO.Reflection.Column("PreventiveMaintenanceJobGUID")]
			[Unique.Lib.NPoco.Column("PreventiveMaintenanceJobGUID")]
			public System.Guid PreventiveMaintenanceJobGUID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Switch_Name")]
			[Unique.Lib.NPoco.Column("Switch_Name")]
			public string SwitchName { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Import_Project_Identifier")]
			[Unique.Lib.NPoco.Column("Import_Project_Identifier")]
			public string ImportProjectIdentifier { get; set; }

			/// <summary>
			/// ImportType and ExistingRecordAction are raw short and byte values; no enum or
			/// meaning is attached here, so callers interpret the numbers themselves.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Import_Type")]
			[Unique.Lib.NPoco.Column("Import_Type")]
			public short ImportType { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Existing_Record_Action")]
			[Unique.Lib.NPoco.Column("Existing_Record_Action")]
			public byte ExistingRecordAction { get; set; }

			/// <summary>
			/// ImportProjectCreationDateTime is not nullable, so it always holds a DateTime,
			/// DateTime.MinValue by default.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Import_Project_Creation_Date_Time")]
			[Unique.Lib.NPoco.Column("Import_Project_Creation_Date_Time")]
			public System.DateTime ImportProjectCreationDateTime { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Import_Process_Notes")]
			[Unique.Lib.NPoco.Column("Import_Process_Notes")]
			public string ImportProcessNotes { get; set; }
    
        /// <summary>
        /// MemberwiseClone copies each value; all properties are strings, Guids, numbers or a
        /// DateTime, so the copy shares no changeable state.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
