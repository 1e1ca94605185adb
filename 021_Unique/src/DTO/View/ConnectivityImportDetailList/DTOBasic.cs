/*
 * Maps one row of the ConnectivityImportDetailList view to a serializable object. Each property
 * carries two Column attributes with the same database name, one read by NPoco and one by the
 * Unique.Utilities reflection code, and ExplicitColumns makes NPoco map only properties so marked.
 * Copy gives a shallow duplicate of a row.
 */
namespace Unique.DTO.View.ConnectivityImportDetailList
{
	using Unique.CoreBase.DTO;
	using System;
	using System.Collections.Generic;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;

	/// <summary>
	/// Both table attributes read SchemaDef.TableOrViewName from this namespace, which resolves to
	/// ConnectivityImportDetailList, so renaming the view there updates both mappings together.
	/// </summary>
	[Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
        , GUIDField
	{

		#region Column Field List : GUID, CrossConnectGUID, Circuit_Name, Segment_Number, Directory_Number, Port_Name, Assigned_Site, Assigned_Building, Floor, Room, Jack, Cross_Site, Building_Name, Terminal_Name, Terminal_Position, Connection_Name, Path_Number, Path_Position, Path_Usage, Import_Status, Import_Notes

		/// <summary>
		/// The two attribute strings on each property must stay equal to each other and to the
		/// view's column, or the two mappers will disagree.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public System.Guid GUID { get; set; }
		
		[Unique.Lib.NPoco.Column("CrossConnectGUID")]
		[Unique.Utilities.DTO.Reflection.Column("CrossConnectGUID")]
		public System.Guid CrossConnectGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("Circuit_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Circuit_Name")]
		public string CircuitName { get; set; }
		
		/// <summary>
		/// Segment_Number is read as a nullable 16-bit value, so a database value outside -32768 to
		/// 32767 cannot fit here.
		/// </summary>
		[Unique.Lib.NPoco.Column("Segment_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Segment_Number")]
		public short? SegmentNumber { get; set; }
		
		[Unique.Lib.NPoco.Column("Directory_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
		public string DirectoryNumber { get; set; }
		
		[Unique.Lib.NPoco.Column("Port_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Port_Name")]
		public string PortName { get; set; }
		
		[Unique.Lib.NPoco.Column("Assigned_Site")]
		[Unique.Utilities.DTO.Reflection.Column("Assigned_Site")]
		public string AssignedSite { get; set; }
		
		[Unique.Lib.NPoco.Column("Assigned_Building")]
		[Unique.Utilities.DTO.Reflection.Column("Assigned_Building")]
		public string AssignedBuilding { get; set; }
		
		[Unique.Lib.NPoco.Column("Floor")]
		[Unique.Utilities.DTO.Reflection.Column("Floor")]
		public string Floor { get; set; }
		
		[Unique.Lib.NPoco.Column("Room")]
		[Unique.Utilities.DTO.Reflection.Column("Room")]
		public string Room { get; set; }
		
		[Unique.Lib.NPoco.Column("Jack")]
		[Unique.Utilities.DTO.Reflection.Column("Jack")]
		public string Jack { get; set; }
		
		[Unique.Lib.NPoco.Column("Cross_Site")]
		[Unique.Utilities.DTO.Reflection.Column("Cross_Site")]
		public string CrossSite { get; set; }
		
		[Unique.Lib.NPoco.Column("Building_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Building_Name")]
		public string BuildingName { get; set; }
		
		[Unique.Lib.NPoco.Column("Terminal_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Terminal_Name")]
		public string TerminalName { get; set; }
		
		/// <summary>
		/// Nullable positions and numbers let a NULL in the view come through as null rather than
		/// zero.
		/// </summary>
		[Unique.Lib.NPoco.Column("Terminal_Position")]
		[Unique.Utilities.DTO.Reflection.Column("Terminal_Position")]
		public int? TerminalPosition { get; set; }
		
		[Unique.Lib.NPoco.Column("Connection_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Connection_Name")]
		public string ConnectionName { get; set; }
		
		[Unique.Lib.NPoco.Column("Path_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Path_Number")]
		public int? PathNumber { get; set; }
		
		[Unique.Lib.NPoco.Column("Path_Position")]
		[Unique.Utilities.DTO.Reflection.Column("Path_Position")]
		public int? PathPosition { get; set; }
		
		[Unique.Lib.NPoco.Column("Path_Usage")]
		[Unique.Utilities.DTO.Reflection.Column("Path_Usage")]
		public string PathUsage { get; set; }
		
		/// <summary>
		/// Import_Status is a nullable byte, limited to 0 through 255 or null.
		/// </summary>
		[Unique.Lib.NPoco.Column("Import_Status")]
		[Unique.Utilities.DTO.Reflection.Column("Import_Status")]
		public byte? ImportStatus { get; set; }
		
		[Unique.Lib.NPoco.Column("Import_Notes")]
		[Unique.Utilities.DTO.Reflection.Column("Import_Notes")]
		public string ImportNotes { get; set; }
		#endregion

		// copy this object and give back
		public DTOBasic Copy()
		{
			// MemberwiseClone copies every property value; strings are shared but immutable, and
			// Guids and nullable numbers are value types, so changing a property on the copy
			// leaves the original untouched.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
