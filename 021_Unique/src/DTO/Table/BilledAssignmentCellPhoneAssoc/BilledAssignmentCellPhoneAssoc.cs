/*
 * Maps the BilledAssignmentCellPhoneAssoc table or view, whose rows pair a BilledAssignmentGUID
 * with a CellPhoneGUID. SchemaDef and SchemaName give the two column names, DTOBasic holds one
 * row, and Compare.IsMatch checks both GUIDs. Query.GetHelper returns a new query helper typed by
 * the row class and SchemaName.
 */
using System;

using Unique.CoreBase.Root;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.BilledAssignmentCellPhoneAssoc {
	public class SchemaDef {
		public const string TableOrViewName = "BilledAssignmentCellPhoneAssoc";
		public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
		public const string FdCellPhoneGUID = "CellPhoneGUID";
	}
	public class SchemaName {
		public string TableOrViewName() { return "BilledAssignmentCellPhoneAssoc"; }
		public string FnBilledAssignmentGUID(bool includeTableName = false) { var sRet = "BilledAssignmentGUID"; if(includeTableName) sRet = "BilledAssignmentCellPhoneAssoc." + sRet; return sRet; }
		public string FnCellPhoneGUID(bool includeTableName = false) { var sRet = "CellPhoneGUID"; if(includeTableName) sRet = "BilledAssignmentCellPhoneAssoc." + sRet; return sRet; }
	}
	/// <summary>
	/// Only CellPhoneGUID is declared as the key, in both mapping layers. Key-based access through
	/// this mapping therefore identifies a row by the cell phone GUID alone, not by the pair.
	/// </summary>
	[Serializable]
	[TableOrView("BilledAssignmentCellPhoneAssoc")]
	[Lib.NPoco.TableName("BilledAssignmentCellPhoneAssoc")]
	[Lib.NPoco.PrimaryKey("CellPhoneGUID")]
	[Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : IDTOBase {
		[Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
		[Lib.NPoco.Column("BilledAssignmentGUID")]
		public Guid BilledAssignmentGUID { get; set; } 

		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("CellPhoneGUID")]
		[Lib.NPoco.Column("CellPhoneGUID")]
		public Guid CellPhoneGUID { get; set; } 

		

		/// <summary>
		/// Both fields are Guids, so this shallow copy is fully independent.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic) MemberwiseClone(); }
	}
	public class Compare {
		/// <summary>
		/// Both arguments must be non-null. The result is true only when both GUID pairs are equal.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second) {
			if(first.BilledAssignmentGUID != second.BilledAssignmentGUID) return false; 
			if(first.CellPhoneGUID != second.CellPhoneGUID) return false; 
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		/// <summary>
		/// Each call builds a new InstanceTableQuery over DTOBasic and SchemaName.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	} 
}
