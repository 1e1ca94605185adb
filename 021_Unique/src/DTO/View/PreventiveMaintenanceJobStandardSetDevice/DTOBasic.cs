/*
 * Holds one row of the PreventiveMaintenanceJobStandardSetDevice view for NPoco and the project's
 * reflection utilities to fill and read. With ExplicitColumns, NPoco maps only properties that
 * carry a column attribute. Each property here carries two such attributes, one per mapper, both
 * naming the same column. Copy returns a separate instance with the same values.
 */
using System;
using Unique.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PreventiveMaintenanceJobStandardSetDevice
{
	  [Serializable]
	  [TableOrView("PreventiveMaintenanceJobStandardSetDevice")]
	  [TableName("PreventiveMaintenanceJobStandardSetDevice")]
	  [ExplicitColumns()]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
		,Unique.CoreBase.DTO.GUIDField
	  {

			/// <summary>
			/// Both Column attributes must keep the same name; if they differ, NPoco and the
			/// reflection utility read different columns into this property.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("PreventiveMaintenanceJobGUID")]
			[Unique.Lib.NPoco.Column("PreventiveMaintenanceJobGUID")]
			public System.Guid PreventiveMaintenanceJobGUID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Set_Type_Name")]
			[Unique.Lib.NPoco.Column("Set_Type_Name")]
			public string SetTypeName { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Switch_Name")]
			[Unique.Lib.NPoco.Column("Switch_Name")]
			public string SwitchName { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
			[Unique.Lib.NPoco.Column("SwitchGUID")]
			public System.Guid SwitchGUID { get; set; }

			/// <summary>
			/// StandardSetTemplateGUID, SiteGUID and OrganizationGUID are nullable, so a row
			/// without them stays null; the plain Guid properties cannot hold null.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("StandardSetTemplateGUID")]
			[Unique.Lib.NPoco.Column("StandardSetTemplateGUID")]
			public System.Nullable<System.Guid> StandardSetTemplateGUID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("SetTypeGUID")]
			[Unique.Lib.NPoco.Column("SetTypeGUID")]
			public System.Guid SetTypeGUID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Set_Device_Identifier")]
			[Unique.Lib.NPoco.Column("Set_Device_Identifier")]
			public string SetDeviceIdentifier { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
			[Unique.Lib.NPoco.Column("SiteGUID")]
			public System.Nullable<System.Guid> SiteGUID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
			[Unique.Lib.NPoco.Column("OrganizationGUID")]
			public System.Nullable<System.Guid> OrganizationGUID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_1")]
			[Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_1")]
			public string StandardSetMiscellaneous1 { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_2")]
			[Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_2")]
			public string StandardSetMiscellaneous2 { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_3")]
			[Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_3")]
			public string StandardSetMiscellaneous3 { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_4")]
			[Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_4")]
			public string StandardSetMiscellaneous4 { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("Standard_Set_Miscellaneous_5")]
			[Unique.Lib.NPoco.Column("Standard_Set_Miscellaneous_5")]
			public string StandardSetMiscellaneous5 { get; set; }

			/// <summary>
			/// VersionStamp has no NPoco Column attribute. NPoco learns of it through VersionColumn
			/// as a RowVersion, and NotUpdateable marks it as not written. The database sets the
			/// value and NPoco compares it when updating.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("VersionStamp")]
			[NotUpdateable()]
      [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
			public Int64 VersionStamp { get; set; }
    
        /// <summary>
        /// MemberwiseClone copies each property value; every property here is a string, Guid,
        /// nullable Guid or Int64, so the copy shares no changeable state with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
