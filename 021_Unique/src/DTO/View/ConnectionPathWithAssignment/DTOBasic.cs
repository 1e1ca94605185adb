/*
 * Maps a row of the ConnectionPathWithAssignment view: a path keyed by GUID within a connection
 * group, its number and text details, an optional assignment GUID and four boolean flags. NPoco
 * reads the Column attributes and the reflection helper reads the DataReflectionColumn attributes,
 * which name the same columns. Copy returns a shallow clone that can be edited without altering
 * the loaded row.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco; 
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using DataReflectionColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
namespace Unique.DTO.View.ConnectionPathWithAssignment
{
	/// <summary>
	/// ExplicitColumns limits NPoco to the fifteen attributed properties below, and each Column
	/// string must match the view column exactly.
	/// </summary>
	[Serializable]
	[TableOrView("ConnectionPathWithAssignment")]
	[Unique.Lib.NPoco.TableName("ConnectionPathWithAssignment")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase ,GUIDField
	{

		#region Field Defined from Database 

		#region Define GUID
		[Column("GUID")]
		[DataReflectionColumn("GUID")]
		public System.Guid GUID { get; set; }
		#endregion

		#region Define ConnectionGroupGUID
		[Column("ConnectionGroupGUID")]
		[DataReflectionColumn("ConnectionGroupGUID")]
		public System.Guid ConnectionGroupGUID { get; set; }
		#endregion

		#region Define PathNumber
		[Column("Path_Number")]
		[DataReflectionColumn("Path_Number")]
		public int PathNumber { get; set; }
		#endregion

		#region Define PathInformation
		[Column("Path_Information")]
		[DataReflectionColumn("Path_Information")]
		public string PathInformation { get; set; }
		#endregion

		#region Define Port
		[Column("Port")]
		[DataReflectionColumn("Port")]
		public string Port { get; set; }
		#endregion

		#region Define ItemNumberorName
		[Column("Item_Number_or_Name")]
		[DataReflectionColumn("Item_Number_or_Name")]
		public string ItemNumberorName { get; set; }
		#endregion

		#region Define AssignmentGUID
		/// <summary>
		/// AssignmentGUID is the only nullable property in this class, so it is the one field that
		/// can be empty, and reading its Value then throws.
		/// </summary>
		[Column("AssignmentGUID")]
		[DataReflectionColumn("AssignmentGUID")]
		public Nullable<System.Guid> AssignmentGUID { get; set; }
		#endregion

		#region Define IsConnected
		/// <summary>
		/// Is_Connected is a string, not a bool like Reserved, Working, Protected and Loaded below,
		/// so any test on it works on text.
		/// </summary>
		[Column("Is_Connected")]
		[DataReflectionColumn("Is_Connected")]
		public string IsConnected { get; set; }
		#endregion

		#region Define DedicatedPlant
		/// <summary>
		/// A non-nullable byte, whereas ConnectionPathAssignmentList maps the same Dedicated_Plant
		/// column name as a nullable byte.
		/// </summary>
		[Column("Dedicated_Plant")]
		[DataReflectionColumn("Dedicated_Plant")]
		public byte DedicatedPlant { get; set; }
		#endregion

		#region Define Reserved
		[Column("Reserved")]
		[DataReflectionColumn("Reserved")]
		public bool Reserved { get; set; }
		#endregion

		#region Define Working
		[Column("Working")]
		[DataReflectionColumn("Working")]
		public bool Working { get; set; }
		#endregion

		#region Define Protected
		[Column("Protected")]
		[DataReflectionColumn("Protected")]
		public bool Protected { get; set; }
		#endregion

		#region Define Loaded
		[Column("Loaded")]
		[DataReflectionColumn("Loaded")]
		public bool Loaded { get; set; }
		#endregion

		#region Define PathMisc1
		[Column("Path_Misc_1")]
		[DataReflectionColumn("Path_Misc_1")]
		public string PathMisc1 { get; set; }
		#endregion

		#region Define PathMisc2
		[Column("Path_Misc_2")]
		[DataReflectionColumn("Path_Misc_2")]
		public string PathMisc2 { get; set; }
		#endregion
		#endregion

		#region This section was added, if you not need update this file again, move this session to other location
		public DTOBasic Copy()
        {
            // The copy shares only immutable string references with the source, while the Guids,
            // bools, byte and int are copied by value.
            var _copyData = (DTOBasic)this.MemberwiseClone();
            return _copyData;

        }

        #endregion
	}
}
