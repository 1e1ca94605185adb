/*
 * Provides the column names and row type for the BuildingCableService database object, whose row
 * joins a building, a terminal and a connection. SchemaName returns each column name, optionally
 * prefixed by the object name. DTOBasic holds one row with an NPoco Column attribute and a
 * matching ColumnAttribute on each property. Query is an empty subclass of CommonQuery over
 * DTOBasic. The literals in SchemaName and in the attributes are separate copies, so a renamed
 * column must be updated in each place.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BuildingCableService {
	/// <summary>
	/// Apart from the attributes, these methods are the only place in this namespace where the
	/// column names are spelled out. Each one returns the bare name, or a hard-coded
	/// "BuildingCableService."-prefixed literal when includeTableName is true. For example,
	/// FnStartPath(true) returns "BuildingCableService.Start_Path". TableOrViewName() is not used
	/// to build that prefix.
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() {
			return "BuildingCableService";
		}
		public string FnBuildingName(bool includeTableName = false) {
			var fdName = "Building_Name";
			if (includeTableName) {
				fdName = "BuildingCableService.Building_Name";
			}
			return fdName;
		}
		public string FnDirectoryBuildingName(bool includeTableName = false) {
			var fdName = "Directory_Building_Name";
			if (includeTableName) {
				fdName = "BuildingCableService.Directory_Building_Name";
			}
			return fdName;
		}
		public string FnBuildingType(bool includeTableName = false) {
			var fdName = "Building_Type";
			if (includeTableName) {
				fdName = "BuildingCableService.Building_Type";
			}
			return fdName;
		}
		public string FnTerminalName(bool includeTableName = false) {
			var fdName = "Terminal_Name";
			if (includeTableName) {
				fdName = "BuildingCableService.Terminal_Name";
			}
			return fdName;
		}
		public string FnTerminalID(bool includeTableName = false) {
			var fdName = "Terminal_ID";
			if (includeTableName) {
				fdName = "BuildingCableService.Terminal_ID";
			}
			return fdName;
		}
		public string FnTerminalType(bool includeTableName = false) {
			var fdName = "Terminal_Type";
			if (includeTableName) {
				fdName = "BuildingCableService.Terminal_Type";
			}
			return fdName;
		}
		public string FnConnectionName(bool includeTableName = false) {
			var fdName = "Connection_Name";
			if (includeTableName) {
				fdName = "BuildingCableService.Connection_Name";
			}
			return fdName;
		}
		public string FnStartPath(bool includeTableName = false) {
			var fdName = "Start_Path";
			if (includeTableName) {
				fdName = "BuildingCableService.Start_Path";
			}
			return fdName;
		}
		public string FnEndPath(bool includeTableName = false) {
			var fdName = "End_Path";
			if (includeTableName) {
				fdName = "BuildingCableService.End_Path";
			}
			return fdName;
		}
		public string FnContinuous(bool includeTableName = false) {
			var fdName = "Continuous";
			if (includeTableName) {
				fdName = "BuildingCableService.Continuous";
			}
			return fdName;
		}
		public string FnFirstBindingPost(bool includeTableName = false) {
			var fdName = "First_Binding_Post";
			if (includeTableName) {
				fdName = "BuildingCableService.First_Binding_Post";
			}
			return fdName;
		}
		public string FnLastBindingPost(bool includeTableName = false) {
			var fdName = "Last_Binding_Post";
			if (includeTableName) {
				fdName = "BuildingCableService.Last_Binding_Post";
			}
			return fdName;
		}
		public string FnConnectionType(bool includeTableName = false) {
			var fdName = "Connection_Type";
			if (includeTableName) {
				fdName = "BuildingCableService.Connection_Type";
			}
			return fdName;
		}
		public string FnBuildingGUID(bool includeTableName = false) {
			var fdName = "BuildingGUID";
			if (includeTableName) {
				fdName = "BuildingCableService.BuildingGUID";
			}
			return fdName;
		}
		public string FnConnectionGUID(bool includeTableName = false) {
			var fdName = "ConnectionGUID";
			if (includeTableName) {
				fdName = "BuildingCableService.ConnectionGUID";
			}
			return fdName;
		}
		public string FnTerminalGUID(bool includeTableName = false) {
			var fdName = "TerminalGUID";
			if (includeTableName) {
				fdName = "BuildingCableService.TerminalGUID";
			}
			return fdName;
		}
	}
	/// <summary>
	/// The two object-name attributes both hold "BuildingCableService" and must match the string
	/// returned by SchemaName.TableOrViewName(). ExplicitColumns leaves any property without a
	/// Column attribute unmapped.
	/// </summary>
	[System.Serializable, TableOrView("BuildingCableService"), TableName("BuildingCableService"), ExplicitColumns] 
	public class DTOBasic: Unique.CoreBase.DTO.IDTOBase {
		[Unique.Lib.NPoco.Column("Building_Name"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Building_Name")] 
		public string BuildingName { get; set; }
		[Unique.Lib.NPoco.Column("Directory_Building_Name"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Building_Name")] 
		public string DirectoryBuildingName { get; set; }
		[Unique.Lib.NPoco.Column("Building_Type"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Building_Type")] 
		public string BuildingType { get; set; }
		[Unique.Lib.NPoco.Column("Terminal_Name"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Terminal_Name")] 
		public string TerminalName { get; set; }
		[Unique.Lib.NPoco.Column("Terminal_ID"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Terminal_ID")] 
		public string TerminalID { get; set; }
		[Unique.Lib.NPoco.Column("Terminal_Type"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Terminal_Type")] 
		public string TerminalType { get; set; }
		[Unique.Lib.NPoco.Column("Connection_Name"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Connection_Name")] 
		public string ConnectionName { get; set; }
		/// <summary>
		/// The start and end paths are nullable ints, so a row may carry either bound, both, or
		/// neither.
		/// </summary>
		[Unique.Lib.NPoco.Column("Start_Path"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Start_Path")] 
		public int? StartPath { get; set; }
		[Unique.Lib.NPoco.Column("End_Path"), Unique.Utilities.DTO.Reflection.ColumnAttribute("End_Path")] 
		public int? EndPath { get; set; }
		/// <summary>
		/// Continuous is stored as a string, not a bool, so callers compare text rather than test a
		/// flag.
		/// </summary>
		[Unique.Lib.NPoco.Column("Continuous"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Continuous")] 
		public string Continuous { get; set; }
		/// <summary>
		/// The first and last binding posts are nullable ints and are independent of each other;
		/// nothing here requires the first to be no greater than the last.
		/// </summary>
		[Unique.Lib.NPoco.Column("First_Binding_Post"), Unique.Utilities.DTO.Reflection.ColumnAttribute("First_Binding_Post")] 
		public int? FirstBindingPost { get; set; }
		[Unique.Lib.NPoco.Column("Last_Binding_Post"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Binding_Post")] 
		public int? LastBindingPost { get; set; }
		[Unique.Lib.NPoco.Column("Connection_Type"), Unique.Utilities.DTO.Reflection.ColumnAttribute("Connection_Type")] 
		public string ConnectionType { get; set; }
		/// <summary>
		/// The three keys, for building, connection and terminal, are non-nullable Guids, so every
		/// row this type holds has all three set.
		/// </summary>
		[Unique.Lib.NPoco.Column("BuildingGUID"), Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID")] 
		public System.Guid BuildingGUID { get; set; }
		[Unique.Lib.NPoco.Column("ConnectionGUID"), Unique.Utilities.DTO.Reflection.ColumnAttribute("ConnectionGUID")] 
		public System.Guid ConnectionGUID { get; set; }
		[Unique.Lib.NPoco.Column("TerminalGUID"), Unique.Utilities.DTO.Reflection.ColumnAttribute("TerminalGUID")] 
		public System.Guid TerminalGUID { get; set; }
		/// <summary>
		/// MemberwiseClone gives a shallow copy. Since every member is a value type, a nullable int
		/// or a string, the two objects share nothing that can be changed in place.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	}
	/// <summary>
	/// The class only names CommonQuery over this file's DTOBasic; all query members are inherited.
	/// </summary>
	public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {
	}
}
