/*
 * Maps the UCE_State table to code in three forms. SchemaDef holds its table and column names as
 * constants. SchemaName returns the same names from instance methods, optionally prefixed with the
 * table name. DTOBasic carries one row, with each property naming its column for both the
 * Unique.Utilities.DTO.Reflection mapping and the Unique.Lib.NPoco mapping, and the row is keyed
 * by SwitchGUID. Nothing ties these strings together, so a column rename must be made in every
 * place.
 */
#define USE_MONKEYDAO
using System;
using System.Linq.Expressions;
using System.Data.Common;
using System.Windows;
using System.Xml.XPath;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;

namespace Unique.DTO.Table.UCEState {
	/// <summary>
	/// Constants are compiled into the code that reads them, so an assembly built against an older
	/// value keeps that value until it is rebuilt.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "UCE_State";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdLastUpdated = "Last_Updated";
		public const string FdCurrentStatus = "Current_Status";
		public const string FdLastCollected = "Last_Collected";
	}

	public class SchemaName {
		public string TableOrViewName (){
			return "UCE_State";
		}
		/// <summary>
		/// With includeTableName true the name is qualified: FnSwitchGUID(true) returns
		/// "UCE_State.SwitchGUID", while the default FnSwitchGUID() returns "SwitchGUID".
		/// </summary>
		public string FnSwitchGUID(bool includeTableName = false ){
			string returnString = "SwitchGUID";
			if (includeTableName) {
					returnString = "UCE_State." + returnString;
			}
			return returnString;
		}

		public string FnLastUpdated(bool includeTableName = false ){
			string returnString = "Last_Updated";
			if (includeTableName) {
					returnString = "UCE_State." + returnString;
			}
			return returnString;
		}

		public string FnCurrentStatus(bool includeTableName = false ){
			string returnString = "Current_Status";
			if (includeTableName) {
					returnString = "UCE_State." + returnString;
			}
			return returnString;
		}

		public string FnLastCollected(bool includeTableName = false ){
			string returnString = "Last_Collected";
			if (includeTableName) {
					returnString = "UCE_State." + returnString;
			}
			return returnString;
		}
	}

	/// <summary>  Data Transfer Object (DTO) for UCE_State Table </summary>
	[Serializable]
	[TableOrView("UCE_State")]
	[TableName("UCE_State")]
	[Unique.Lib.NPoco.PrimaryKey("SwitchGUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		/// <summary>
		/// SwitchGUID is the primary key in both mappings, so the row is identified by this value
		/// and not by a separate GUID column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Last_Updated")]
		[Unique.Lib.NPoco.Column("Last_Updated")]
		public System.DateTime LastUpdated { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Current_Status")]
		[Unique.Lib.NPoco.Column("Current_Status")]
		public byte CurrentStatus { get; set; }
		/// <summary>
		/// Nullable, so a row with no value in Last_Collected reads back as null instead of a
		/// default DateTime.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Last_Collected")]
		[Unique.Lib.NPoco.Column("Last_Collected")]
		public System.DateTime? LastCollected { get; set; }
		/// <summary>
		///   Copies the current object to a new instance
		/// </summary>
		/// <returns> Returns a new instance of the DTO</returns>
		public DTOBasic Copy() {
			// MemberwiseClone makes a shallow copy, and every property here is a value type, so
			// the copy can be changed without touching the original.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
