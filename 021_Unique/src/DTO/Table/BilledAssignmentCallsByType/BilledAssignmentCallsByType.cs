/*
 * Maps rows of the BilledAssignmentCallsByType table or view to objects and exposes its column
 * names as strings. SchemaDef holds the names as compile-time constants. SchemaName returns the
 * same names from instance methods that can prefix the table name. DTOBasic carries one row, with
 * each property tied to its column by two parallel Column attributes, one for each mapping layer.
 * Each column string is written out in SchemaDef, in SchemaName and in both attributes, so
 * renaming a column means changing all four places.
 */
using System;

using Unique.CoreBase.Root;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.BilledAssignmentCallsByType {
	/// <summary>
	/// These are constants rather than methods, so they can be used where C# demands a constant
	/// expression, such as attribute arguments.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "BilledAssignmentCallsByType";
		public const string FdGUID = "GUID";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		public const string FdCallType = "Call_Type";
		public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
		public const string FdCost = "Cost";
		public const string FdCallCount = "Call_Count";
		public const string FdTotalMinutes = "Total_Minutes";
		public const string FdMissionFundedCost = "Mission_Funded_Cost";
	}
	/// <summary>
	/// Each method returns the bare column name, or the table-qualified name when includeTableName
	/// is true. For example, FnCallType() gives "Call_Type" and FnCallType(true) gives
	/// "BilledAssignmentCallsByType.Call_Type", which keeps a name like GUID unambiguous when
	/// several tables in one statement share it.
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() { return "BilledAssignmentCallsByType"; }
		public string FnGUID(bool includeTableName = false) { var sRet = "GUID"; if(includeTableName) sRet = "BilledAssignmentCallsByType." + sRet; return sRet; }
		public string FnBilledHistoryGUID(bool includeTableName = false) { var sRet = "BilledHistoryGUID"; if(includeTableName) sRet = "BilledAssignmentCallsByType." + sRet; return sRet; }
		public string FnCallType(bool includeTableName = false) { var sRet = "Call_Type"; if(includeTableName) sRet = "BilledAssignmentCallsByType." + sRet; return sRet; }
		public string FnTypeOfServiceGUID(bool includeTableName = false) { var sRet = "TypeOfServiceGUID"; if(includeTableName) sRet = "BilledAssignmentCallsByType." + sRet; return sRet; }
		public string FnCost(bool includeTableName = false) { var sRet = "Cost"; if(includeTableName) sRet = "BilledAssignmentCallsByType." + sRet; return sRet; }
		public string FnCallCount(bool includeTableName = false) { var sRet = "Call_Count"; if(includeTableName) sRet = "BilledAssignmentCallsByType." + sRet; return sRet; }
		public string FnTotalMinutes(bool includeTableName = false) { var sRet = "Total_Minutes"; if(includeTableName) sRet = "BilledAssignmentCallsByType." + sRet; return sRet; }
		public string FnMissionFundedCost(bool includeTableName = false) { var sRet = "Mission_Funded_Cost"; if(includeTableName) sRet = "BilledAssignmentCallsByType." + sRet; return sRet; }
	}
	/// <summary>
	/// ExplicitColumns makes NPoco map only the properties that carry its Column attribute, so a
	/// new property stays unmapped until it gets one. GUID is declared as the key for both mapping
	/// layers.
	/// </summary>
	[Serializable]
	[TableOrView("BilledAssignmentCallsByType")]
	[Lib.NPoco.TableName("BilledAssignmentCallsByType")]
	[Lib.NPoco.PrimaryKey("GUID")]
	[Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField {
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; } 

		[Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
		[Lib.NPoco.Column("BilledHistoryGUID")]
		public Guid BilledHistoryGUID { get; set; } 

		/// <summary>
		/// The property name and the column name differ here (CallType versus Call_Type). SQL text
		/// must therefore use the SchemaDef or SchemaName string, not the property name.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Call_Type")]
		[Lib.NPoco.Column("Call_Type")]
		public String CallType { get; set; } 

		/// <summary>
		/// Nullable here, and on CallCount and TotalMinutes, so a row can hold null for these
		/// values. Cost and MissionFundedCost are plain decimals and cannot.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
		[Lib.NPoco.Column("TypeOfServiceGUID")]
		public Guid? TypeOfServiceGUID { get; set; } 

		[Unique.Utilities.DTO.Reflection.Column("Cost")]
		[Lib.NPoco.Column("Cost")]
		public decimal Cost { get; set; } 

		[Unique.Utilities.DTO.Reflection.Column("Call_Count")]
		[Lib.NPoco.Column("Call_Count")]
		public int? CallCount { get; set; } 

		[Unique.Utilities.DTO.Reflection.Column("Total_Minutes")]
		[Lib.NPoco.Column("Total_Minutes")]
		public double? TotalMinutes { get; set; } 

		[Unique.Utilities.DTO.Reflection.Column("Mission_Funded_Cost")]
		[Lib.NPoco.Column("Mission_Funded_Cost")]
		public decimal MissionFundedCost { get; set; } 

		

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every field is a value type or an immutable
		/// string, so the copy can be changed without touching the original.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic) MemberwiseClone(); }
	}
}
