namespace Unique.DTO.View.ConnectivityImportDetailList
{
	using Unique.CoreBase.DTO;
	using System;
	using System.Collections.Generic;
	using Unique.Utilities.DTO.Core;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;

	/// <summary>
	/// The table name comes from SchemaDef.TableOrViewName, but the column names are literals that
	/// are not tied to the Fd constants.
	/// </summary>
	[Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
        , GUIDField
	{

		#region Column Field List : GUID, CrossConnectGUID, Circuit_Name, Segment_Number, Directory_Number, Port_Name, Assigned_Site, Assigned_Building, Floor, Room, Jack, Cross_Site, Building_Name, Terminal_Name, Terminal_Position, Connection_Name, Path_Number, Path_Position, Path_Usage, Import_Status, Import_Notes

		[Column("GUID")]
		[ColumnAttribute("GUID")]
		public System.Guid GUID { get; set; }
		
		[Column("CrossConnectGUID")]
		[ColumnAttribute("CrossConnectGUID")]
		public System.Guid CrossConnectGUID { get; set; }
		
		[Column("Circuit_Name")]
		[ColumnAttribute("Circuit_Name")]
		public string CircuitName { get; set; }
		
		[Column("Segment_Number")]
		[ColumnAttribute("Segment_Number")]
		public short? SegmentNumber { get; set; }
		
		[Column("Directory_Number")]
		[ColumnAttribute("Directory_Number")]
		public string DirectoryNumber { get; set; }
		
		[Column("Port_Name")]
		[ColumnAttribute("Port_Name")]
		public string PortName { get; set; }
		
		[Column("Assigned_Site")]
		[ColumnAttribute("Assigned_Site")]
		public string AssignedSite { get; set; }
		
		[Column("Assigned_Building")]
		[ColumnAttribute("Assigned_Building")]
		public string AssignedBuilding { get; set; }
		
		[Column("Floor")]
		[ColumnAttribute("Floor")]
		public string Floor { get; set; }
		
		[Column("Room")]
		[ColumnAttribute("Room")]
		public string Room { get; set; }
		
		[Column("Jack")]
		[ColumnAttribute("Jack")]
		public string Jack { get; set; }
		
		[Column("Cross_Site")]
		[ColumnAttribute("Cross_Site")]
		public string CrossSite { get; set; }
		
		[Column("Building_Name")]
		[ColumnAttribute("Building_Name")]
		public string BuildingName { get; set; }
		
		[Column("Terminal_Name")]
		[ColumnAttribute("Terminal_Name")]
		public string TerminalName { get; set; }
		
		/// <summary>
		/// This is int? like the raw detail view, unlike the short in ConnectivityListView. For
		/// example, a value of 40000 fits here but overflows a short.
		/// </summary>
		[Column("Terminal_Position")]
		[ColumnAttribute("Terminal_Position")]
		public int? TerminalPosition { get; set; }
		
		[Column("Connection_Name")]
		[ColumnAttribute("Connection_Name")]
		public string ConnectionName { get; set; }
		
		[Column("Path_Number")]
		[ColumnAttribute("Path_Number")]
		public int? PathNumber { get; set; }
		
		[Column("Path_Position")]
		[ColumnAttribute("Path_Position")]
		public int? PathPosition { get; set; }
		
		[Column("Path_Usage")]
		[ColumnAttribute("Path_Usage")]
		public string PathUsage { get; set; }
		
		/// <summary>
		/// Holds 0 to 255 or null. The meaning of each value is not defined here.
		/// </summary>
		[Column("Import_Status")]
		[ColumnAttribute("Import_Status")]
		public byte? ImportStatus { get; set; }
		
		[Column("Import_Notes")]
		[ColumnAttribute("Import_Notes")]
		public string ImportNotes { get; set; }
		#endregion

		// copy this object and give back
		public DTOBasic Copy()
		{
			// The copy is shallow, but every field is a value type or a string, so the copy is
			// independent of the original.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
