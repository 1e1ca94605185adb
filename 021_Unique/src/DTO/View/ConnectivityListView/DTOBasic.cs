namespace Unique.DTO.View.ConnectivityListView
{
    using System;
    using System.Collections.Generic;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Core;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// One row of the ConnectivityListView view. Because of ExplicitColumns, NPoco maps only
    /// properties that carry a Column attribute, so a new property without one is never read or
    /// written. Each property repeats its column name in two attributes, and the two must stay
    /// identical.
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
		/// Keep each property's nullability in line with what the view can return. For example,
		/// TerminalPosition, BuildingGUID and DedicatedPlant are non-nullable while their
		/// neighbours are nullable.
		/// </summary>
		[Column("GUID")]
		[ColumnAttribute("GUID")]
		public System.Guid GUID { get; set; }
		
		[Column("AssignmentGUID")]
		[ColumnAttribute("AssignmentGUID")]
		public System.Guid? AssignmentGUID { get; set; }
		
		[Column("Cross_Site")]
		[ColumnAttribute("Cross_Site")]
		public string CrossSite { get; set; }
		
		[Column("Building")]
		[ColumnAttribute("Building")]
		public string Building { get; set; }
		
		[Column("Terminal")]
		[ColumnAttribute("Terminal")]
		public string Terminal { get; set; }
		
		[Column("Connection")]
		[ColumnAttribute("Connection")]
		public string Connection { get; set; }
		
		[Column("Path")]
		[ColumnAttribute("Path")]
		public int? Path { get; set; }
		
		[Column("PathUsageGUID")]
		[ColumnAttribute("PathUsageGUID")]
		public System.Guid? PathUsageGUID { get; set; }
		
		[Column("Terminal_Position")]
		[ColumnAttribute("Terminal_Position")]
		public short TerminalPosition { get; set; }
		
		[Column("Path_Position")]
		[ColumnAttribute("Path_Position")]
		public short? PathPosition { get; set; }
		
		[Column("Binding_Post")]
		[ColumnAttribute("Binding_Post")]
		public int? BindingPost { get; set; }
		
		[Column("Frame")]
		[ColumnAttribute("Frame")]
		public string Frame { get; set; }
		
		[Column("Row")]
		[ColumnAttribute("Row")]
		public short? Row { get; set; }
		
		[Column("Block")]
		[ColumnAttribute("Block")]
		public short? Block { get; set; }
		
		[Column("Pin")]
		[ColumnAttribute("Pin")]
		public short? Pin { get; set; }
		
		/// <summary>
		/// The In_ columns repeat the Binding_Post, Frame, Row, Block and Pin set under an In_
		/// prefix, with the same types.
		/// </summary>
		[Column("In_Binding_Post")]
		[ColumnAttribute("In_Binding_Post")]
		public int? InBindingPost { get; set; }
		
		[Column("In_Frame")]
		[ColumnAttribute("In_Frame")]
		public string InFrame { get; set; }
		
		[Column("In_Row")]
		[ColumnAttribute("In_Row")]
		public short? InRow { get; set; }
		
		[Column("In_Block")]
		[ColumnAttribute("In_Block")]
		public short? InBlock { get; set; }
		
		[Column("In_Pin")]
		[ColumnAttribute("In_Pin")]
		public short? InPin { get; set; }
		
		[Column("BuildingGUID")]
		[ColumnAttribute("BuildingGUID")]
		public System.Guid BuildingGUID { get; set; }
		
		[Column("ConnectionGUID")]
		[ColumnAttribute("ConnectionGUID")]
		public System.Guid? ConnectionGUID { get; set; }
		
		/// <summary>
		/// This is a byte, not a bool, so it can hold any value from 0 to 255.
		/// </summary>
		[Column("DedicatedPlant")]
		[ColumnAttribute("DedicatedPlant")]
		public byte DedicatedPlant { get; set; }
		
		[Column("Floor")]
		[ColumnAttribute("Floor")]
		public string Floor { get; set; }
		
		[Column("Room")]
		[ColumnAttribute("Room")]
		public string Room { get; set; }
		
		[Column("Jack")]
		[ColumnAttribute("Jack")]
		public string Jack { get; set; }
		
		[Column("Connectivity_Misc_1")]
		[ColumnAttribute("Connectivity_Misc_1")]
		public string ConnectivityMisc1 { get; set; }
		
		[Column("Connectivity_Misc_2")]
		[ColumnAttribute("Connectivity_Misc_2")]
		public string ConnectivityMisc2 { get; set; }
		
		[Column("Connectivity_Misc_3")]
		[ColumnAttribute("Connectivity_Misc_3")]
		public string ConnectivityMisc3 { get; set; }
		#endregion

		// copy this object and give back
		public DTOBasic Copy()
		{
			// The copy is shallow, but every field is a value type or an immutable string, so
			// changing the copy never changes the original.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
