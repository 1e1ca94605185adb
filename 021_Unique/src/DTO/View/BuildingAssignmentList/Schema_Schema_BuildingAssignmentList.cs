/*
 * Describes one row of the BuildingAssignmentList database object and the names of its columns.
 * The row's columns cover an assignment, its connection and path, the building and terminal, a
 * frame row, block and pin position, floor, room and jack, and three miscellaneous connectivity
 * fields. SchemaDef exposes these names as constants. SchemaName returns them from instance
 * methods that can add the object-name prefix. DTOBasic carries the row, with a pair of column
 * attributes on each property. Query binds CommonQuery to DTOBasic and adds no members. The same
 * column name is written out in SchemaDef, SchemaName and both attributes, so all four must change
 * together.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BuildingAssignmentList {
	/// <summary>
	/// This class has 23 constants: the object name and 22 column names, one for each DTOBasic
	/// property. Being const, they are compiled into the assemblies that use them, so a changed
	/// value reaches those assemblies only after a rebuild.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "BuildingAssignmentList";
		public const string FdAssignmentGUID = "AssignmentGUID";
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdItemType = "Item_Type";
		public const string FdPort = "Port";
		public const string FdConnectionGUID = "ConnectionGUID";
		public const string FdConnectionName = "Connection_Name";
		public const string FdPathGUID = "PathGUID";
		public const string FdPathNumber = "Path_Number";
		public const string FdStatus = "Status";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdTerminalGUID = "TerminalGUID";
		public const string FdTerminalName = "Terminal_Name";
		public const string FdBindingPost = "Binding_Post";
		public const string FdFrameGUID = "FrameGUID";
		public const string FdRowNumber = "Row_Number";
		public const string FdBlockNumber = "Block_Number";
		public const string FdPinNumber = "Pin_Number";
		public const string FdFloor = "Floor";
		public const string FdRoom = "Room";
		public const string FdJack = "Jack";
		public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
		public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
		public const string FdConnectivityMisc3 = "Connectivity_Misc_3";

	}
	/// <summary>
	/// Each Fn method returns the bare column name by default, or a fixed qualified literal when
	/// asked. For instance, FnRowNumber() yields "Row_Number" and FnRowNumber(true) yields
	/// "BuildingAssignmentList.Row_Number". The methods hold no state and never call
	/// TableOrViewName(), so the prefix in every qualified literal must be kept in step with that
	/// method by hand.
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() {
			return "BuildingAssignmentList";
		}
		public string FnAssignmentGUID(bool includeTableName = false) {
			var fdName = "AssignmentGUID";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.AssignmentGUID";
			}
			return fdName;
		}
		public string FnItemNumberorName(bool includeTableName = false) {
			var fdName = "Item_Number_or_Name";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Item_Number_or_Name";
			}
			return fdName;
		}
		public string FnItemType(bool includeTableName = false) {
			var fdName = "Item_Type";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Item_Type";
			}
			return fdName;
		}
		public string FnPort(bool includeTableName = false) {
			var fdName = "Port";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Port";
			}
			return fdName;
		}
		public string FnConnectionGUID(bool includeTableName = false) {
			var fdName = "ConnectionGUID";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.ConnectionGUID";
			}
			return fdName;
		}
		public string FnConnectionName(bool includeTableName = false) {
			var fdName = "Connection_Name";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Connection_Name";
			}
			return fdName;
		}
		public string FnPathGUID(bool includeTableName = false) {
			var fdName = "PathGUID";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.PathGUID";
			}
			return fdName;
		}
		public string FnPathNumber(bool includeTableName = false) {
			var fdName = "Path_Number";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Path_Number";
			}
			return fdName;
		}
		public string FnStatus(bool includeTableName = false) {
			var fdName = "Status";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Status";
			}
			return fdName;
		}
		public string FnBuildingGUID(bool includeTableName = false) {
			var fdName = "BuildingGUID";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.BuildingGUID";
			}
			return fdName;
		}
		public string FnTerminalGUID(bool includeTableName = false) {
			var fdName = "TerminalGUID";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.TerminalGUID";
			}
			return fdName;
		}
		public string FnTerminalName(bool includeTableName = false) {
			var fdName = "Terminal_Name";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Terminal_Name";
			}
			return fdName;
		}
		public string FnBindingPost(bool includeTableName = false) {
			var fdName = "Binding_Post";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Binding_Post";
			}
			return fdName;
		}
		public string FnFrameGUID(bool includeTableName = false) {
			var fdName = "FrameGUID";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.FrameGUID";
			}
			return fdName;
		}
		public string FnRowNumber(bool includeTableName = false) {
			var fdName = "Row_Number";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Row_Number";
			}
			return fdName;
		}
		public string FnBlockNumber(bool includeTableName = false) {
			var fdName = "Block_Number";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Block_Number";
			}
			return fdName;
		}
		public string FnPinNumber(bool includeTableName = false) {
			var fdName = "Pin_Number";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Pin_Number";
			}
			return fdName;
		}
		public string FnFloor(bool includeTableName = false) {
			var fdName = "Floor";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Floor";
			}
			return fdName;
		}
		public string FnRoom(bool includeTableName = false) {
			var fdName = "Room";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Room";
			}
			return fdName;
		}
		public string FnJack(bool includeTableName = false) {
			var fdName = "Jack";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Jack";
			}
			return fdName;
		}
		public string FnConnectivityMisc1(bool includeTableName = false) {
			var fdName = "Connectivity_Misc_1";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Connectivity_Misc_1";
			}
			return fdName;
		}
		public string FnConnectivityMisc2(bool includeTableName = false) {
			var fdName = "Connectivity_Misc_2";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Connectivity_Misc_2";
			}
			return fdName;
		}
		public string FnConnectivityMisc3(bool includeTableName = false) {
			var fdName = "Connectivity_Misc_3";
			if (includeTableName) {
				fdName = "BuildingAssignmentList.Connectivity_Misc_3";
			}
			return fdName;
		}
	}
	/// <summary>
	/// TableOrView and TableName must both name the same object as SchemaDef.TableOrViewName.
	/// ExplicitColumns means a property is mapped only when it carries a Column attribute, so a new
	/// property needs both attributes to be read.
	/// </summary>
	[System.Serializable, TableOrView("BuildingAssignmentList"), TableName("BuildingAssignmentList"), ExplicitColumns] 
	public class DTOBasic: Unique.CoreBase.DTO.IDTOBase {
		/// <summary>
		/// The assignment key is a nullable Guid, so rows without an assignment can still be
		/// loaded, with null here.
		/// </summary>
		[Unique.Lib.NPoco.Column("AssignmentGUID"), Unique.Utilities.DTO.Reflection.ColumnAttribute("AssignmentGUID")] 
		public System.Guid? AssignmentGUID { get; set; }
		[Unique.Lib.NPoco.Column("Item_Number_or_Name"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Number_or_Name")] 
		public string ItemNumberorName { get; set; }
		[Unique.Lib.NPoco.Column("Item_Type"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Type")] 
		public string ItemType { get; set; }
		[Unique.Lib.NPoco.Column("Port"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Port")] 
		public string Port { get; set; }
		/// <summary>
		/// The connection key and the path key below are non-nullable Guids, so every row this type
		/// holds has both of them.
		/// </summary>
		[Unique.Lib.NPoco.Column("ConnectionGUID"), Unique.Utilities.DTO.Reflection.ColumnAttribute("ConnectionGUID")] 
		public System.Guid ConnectionGUID { get; set; }
		[Unique.Lib.NPoco.Column("Connection_Name"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Connection_Name")] 
		public string ConnectionName { get; set; }
		[Unique.Lib.NPoco.Column("PathGUID"), Unique.Utilities.DTO.Reflection.ColumnAttribute("PathGUID")] 
		public System.Guid PathGUID { get; set; }
		/// <summary>
		/// The path number is a non-nullable int, unlike the binding post further down, which is a
		/// nullable int.
		/// </summary>
		[Unique.Lib.NPoco.Column("Path_Number"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Path_Number")] 
		public int PathNumber { get; set; }
		[Unique.Lib.NPoco.Column("Status"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Status")] 
		public string Status { get; set; }
		/// <summary>
		/// The building, terminal and frame keys are all nullable Guids. Code that reads them must
		/// handle rows where any of them is missing.
		/// </summary>
		[Unique.Lib.NPoco.Column("BuildingGUID"), Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID")] 
		public System.Guid? BuildingGUID { get; set; }
		[Unique.Lib.NPoco.Column("TerminalGUID"), Unique.Utilities.DTO.Reflection.ColumnAttribute("TerminalGUID")] 
		public System.Guid? TerminalGUID { get; set; }
		[Unique.Lib.NPoco.Column("Terminal_Name"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Terminal_Name")] 
		public string TerminalName { get; set; }
		/// <summary>
		/// The binding post is held as an int but the terminal is held by name and key as strings
		/// and Guids, so comparisons across these fields need matching types.
		/// </summary>
		[Unique.Lib.NPoco.Column("Binding_Post"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Binding_Post")] 
		public int? BindingPost { get; set; }
		[Unique.Lib.NPoco.Column("FrameGUID"), Unique.Utilities.DTO.Reflection.ColumnAttribute("FrameGUID")] 
		public System.Guid? FrameGUID { get; set; }
		/// <summary>
		/// The row, block and pin numbers are nullable shorts. They only hold values from -32768 to
		/// 32767, and each can be null on its own.
		/// </summary>
		[Unique.Lib.NPoco.Column("Row_Number"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Row_Number")] 
		public short? RowNumber { get; set; }
		[Unique.Lib.NPoco.Column("Block_Number"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Block_Number")] 
		public short? BlockNumber { get; set; }
		[Unique.Lib.NPoco.Column("Pin_Number"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Pin_Number")] 
		public short? PinNumber { get; set; }
		/// <summary>
		/// Floor, room and jack are free strings, so values such as a floor label are kept as text
		/// and never parsed into numbers here.
		/// </summary>
		[Unique.Lib.NPoco.Column("Floor"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Floor")] 
		public string Floor { get; set; }
		[Unique.Lib.NPoco.Column("Room"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Room")] 
		public string Room { get; set; }
		[Unique.Lib.NPoco.Column("Jack"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Jack")] 
		public string Jack { get; set; }
		/// <summary>
		/// The three miscellaneous connectivity fields are plain strings with no structure enforced
		/// by this type.
		/// </summary>
		[Unique.Lib.NPoco.Column("Connectivity_Misc_1"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_1")] 
		public string ConnectivityMisc1 { get; set; }
		[Unique.Lib.NPoco.Column("Connectivity_Misc_2"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_2")] 
		public string ConnectivityMisc2 { get; set; }
		[Unique.Lib.NPoco.Column("Connectivity_Misc_3"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_3")] 
		public string ConnectivityMisc3 { get; set; }
		/// <summary>
		/// A shallow copy is enough here because every property is a value type, a nullable value
		/// type or an immutable string.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	}
	/// <summary>
	/// Everything this query type does is inherited from CommonQuery closed over this namespace's
	/// DTOBasic.
	/// </summary>
	public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {
	}
}
