/*
 * Maps one row of the ConnectivityListView view to a serializable object. Each property names its
 * column twice, for NPoco and for the Unique.Utilities reflection attribute, and ExplicitColumns
 * keeps NPoco to the marked properties. Unlike the other row classes, the view name is written as
 * a literal in both table attributes. Copy returns a shallow duplicate.
 */
namespace Unique.DTO.View.ConnectivityListView
{
    using System;
    using System.Collections.Generic;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Both table attributes spell ConnectivityListView as a literal, so renaming the view means
    /// editing both strings to the same value.
    /// </summary>
    [Serializable]
    [TableOrView("ConnectivityListView")]
	[TableName("ConnectivityListView")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
        , GUIDField
	{

		#region Column Field List : GUID, AssignmentGUID, Cross_Site, Building, Terminal, Connection, Path, PathUsageGUID, Terminal_Position, Path_Position, Binding_Post, Frame, Row, Block, Pin, In_Binding_Post, In_Frame, In_Row, In_Block, In_Pin, BuildingGUID, ConnectionGUID, DedicatedPlant, Floor, Room, Jack, Connectivity_Misc_1, Connectivity_Misc_2, Connectivity_Misc_3

		/// <summary>
		/// GUID and BuildingGUID are non-nullable, while AssignmentGUID, PathUsageGUID and
		/// ConnectionGUID are nullable, so only the latter three can hold null.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public System.Guid GUID { get; set; }
		
		[Unique.Lib.NPoco.Column("AssignmentGUID")]
		[Unique.Utilities.DTO.Reflection.Column("AssignmentGUID")]
		public System.Guid? AssignmentGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("Cross_Site")]
		[Unique.Utilities.DTO.Reflection.Column("Cross_Site")]
		public string CrossSite { get; set; }
		
		[Unique.Lib.NPoco.Column("Building")]
		[Unique.Utilities.DTO.Reflection.Column("Building")]
		public string Building { get; set; }
		
		[Unique.Lib.NPoco.Column("Terminal")]
		[Unique.Utilities.DTO.Reflection.Column("Terminal")]
		public string Terminal { get; set; }
		
		[Unique.Lib.NPoco.Column("Connection")]
		[Unique.Utilities.DTO.Reflection.Column("Connection")]
		public string Connection { get; set; }
		
		/// <summary>
		/// Path is a nullable int, while Path_Position below is a nullable short, so the two cover
		/// different ranges.
		/// </summary>
		[Unique.Lib.NPoco.Column("Path")]
		[Unique.Utilities.DTO.Reflection.Column("Path")]
		public int? Path { get; set; }
		
		[Unique.Lib.NPoco.Column("PathUsageGUID")]
		[Unique.Utilities.DTO.Reflection.Column("PathUsageGUID")]
		public System.Guid? PathUsageGUID { get; set; }
		
		/// <summary>
		/// Terminal_Position is a non-nullable short, the only position field here without null, so
		/// a row always carries a number from -32768 to 32767.
		/// </summary>
		[Unique.Lib.NPoco.Column("Terminal_Position")]
		[Unique.Utilities.DTO.Reflection.Column("Terminal_Position")]
		public short TerminalPosition { get; set; }
		
		[Unique.Lib.NPoco.Column("Path_Position")]
		[Unique.Utilities.DTO.Reflection.Column("Path_Position")]
		public short? PathPosition { get; set; }
		
		/// <summary>
		/// Binding_Post, Frame, Row, Block and Pin each have an In_ twin further down with the same
		/// types.
		/// </summary>
		[Unique.Lib.NPoco.Column("Binding_Post")]
		[Unique.Utilities.DTO.Reflection.Column("Binding_Post")]
		public int? BindingPost { get; set; }
		
		[Unique.Lib.NPoco.Column("Frame")]
		[Unique.Utilities.DTO.Reflection.Column("Frame")]
		public string Frame { get; set; }
		
		[Unique.Lib.NPoco.Column("Row")]
		[Unique.Utilities.DTO.Reflection.Column("Row")]
		public short? Row { get; set; }
		
		[Unique.Lib.NPoco.Column("Block")]
		[Unique.Utilities.DTO.Reflection.Column("Block")]
		public short? Block { get; set; }
		
		[Unique.Lib.NPoco.Column("Pin")]
		[Unique.Utilities.DTO.Reflection.Column("Pin")]
		public short? Pin { get; set; }
		
		/// <summary>
		/// Each In_ property names its own column; the two sets are mapped independently, so one
		/// may be null while the other is set.
		/// </summary>
		[Unique.Lib.NPoco.Column("In_Binding_Post")]
		[Unique.Utilities.DTO.Reflection.Column("In_Binding_Post")]
		public int? InBindingPost { get; set; }
		
		[Unique.Lib.NPoco.Column("In_Frame")]
		[Unique.Utilities.DTO.Reflection.Column("In_Frame")]
		public string InFrame { get; set; }
		
		[Unique.Lib.NPoco.Column("In_Row")]
		[Unique.Utilities.DTO.Reflection.Column("In_Row")]
		public short? InRow { get; set; }
		
		[Unique.Lib.NPoco.Column("In_Block")]
		[Unique.Utilities.DTO.Reflection.Column("In_Block")]
		public short? InBlock { get; set; }
		
		[Unique.Lib.NPoco.Column("In_Pin")]
		[Unique.Utilities.DTO.Reflection.Column("In_Pin")]
		public short? InPin { get; set; }
		
		[Unique.Lib.NPoco.Column("BuildingGUID")]
		[Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
		public System.Guid BuildingGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("ConnectionGUID")]
		[Unique.Utilities.DTO.Reflection.Column("ConnectionGUID")]
		public System.Guid? ConnectionGUID { get; set; }
		
		/// <summary>
		/// DedicatedPlant is a non-nullable byte, 0 through 255; this class attaches no meaning to
		/// its values.
		/// </summary>
		[Unique.Lib.NPoco.Column("DedicatedPlant")]
		[Unique.Utilities.DTO.Reflection.Column("DedicatedPlant")]
		public byte DedicatedPlant { get; set; }
		
		[Unique.Lib.NPoco.Column("Floor")]
		[Unique.Utilities.DTO.Reflection.Column("Floor")]
		public string Floor { get; set; }
		
		[Unique.Lib.NPoco.Column("Room")]
		[Unique.Utilities.DTO.Reflection.Column("Room")]
		public string Room { get; set; }
		
		[Unique.Lib.NPoco.Column("Jack")]
		[Unique.Utilities.DTO.Reflection.Column("Jack")]
		public string Jack { get; set; }
		
		/// <summary>
		/// The three misc columns are plain strings with no checks in this class.
		/// </summary>
		[Unique.Lib.NPoco.Column("Connectivity_Misc_1")]
		[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_1")]
		public string ConnectivityMisc1 { get; set; }
		
		[Unique.Lib.NPoco.Column("Connectivity_Misc_2")]
		[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_2")]
		public string ConnectivityMisc2 { get; set; }
		
		[Unique.Lib.NPoco.Column("Connectivity_Misc_3")]
		[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_3")]
		public string ConnectivityMisc3 { get; set; }
		#endregion

		// copy this object and give back
		public DTOBasic Copy()
		{
			// MemberwiseClone copies every property; strings are immutable and the rest are value
			// types, so the copy can be changed without affecting the original.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
