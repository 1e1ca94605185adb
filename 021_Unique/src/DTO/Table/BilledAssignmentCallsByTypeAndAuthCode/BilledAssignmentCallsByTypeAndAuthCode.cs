/*
 * Describes the BilledAssignmentCallsByTypeAndAuthCode table or view: its column names, a row
 * object, a field-by-field equality check and a query entry point. SchemaDef and SchemaName give
 * the column names as constants and as optionally table-qualified strings. DTOBasic holds one row
 * mapped by two sets of Column attributes. Compare.IsMatch tests two rows value by value, and
 * Query.GetHelper builds a query helper typed by the row class and SchemaName. The row has the
 * same columns as the calls-by-type record plus Authorization_Code. Every column name is repeated
 * in SchemaDef, SchemaName, both attributes and IsMatch, so a schema change must touch each of
 * them.
 */
using System;

using Unique.CoreBase.Root;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.Table.BilledAssignmentCallsByTypeAndAuthCode {
	public class SchemaDef {
		public const string TableOrViewName = "BilledAssignmentCallsByTypeAndAuthCode";
		public const string FdGUID = "GUID";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		public const string FdCallType = "Call_Type";
		public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
		public const string FdAuthorizationCode = "Authorization_Code";
		public const string FdCost = "Cost";
		public const string FdCallCount = "Call_Count";
		public const string FdTotalMinutes = "Total_Minutes";
		public const string FdMissionFundedCost = "Mission_Funded_Cost";
	}
	/// <summary>
	/// For example, FnAuthorizationCode() returns "Authorization_Code" and
	/// FnAuthorizationCode(true) returns
	/// "BilledAssignmentCallsByTypeAndAuthCode.Authorization_Code".
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() { return "BilledAssignmentCallsByTypeAndAuthCode"; }
		public string FnGUID(bool includeTableName = false) { var sRet = "GUID"; if(includeTableName) sRet = "BilledAssignmentCallsByTypeAndAuthCode." + sRet; return sRet; }
		public string FnBilledHistoryGUID(bool includeTableName = false) { var sRet = "BilledHistoryGUID"; if(includeTableName) sRet = "BilledAssignmentCallsByTypeAndAuthCode." + sRet; return sRet; }
		public string FnCallType(bool includeTableName = false) { var sRet = "Call_Type"; if(includeTableName) sRet = "BilledAssignmentCallsByTypeAndAuthCode." + sRet; return sRet; }
		public string FnTypeOfServiceGUID(bool includeTableName = false) { var sRet = "TypeOfServiceGUID"; if(includeTableName) sRet = "BilledAssignmentCallsByTypeAndAuthCode." + sRet; return sRet; }
		public string FnAuthorizationCode(bool includeTableName = false) { var sRet = "Authorization_Code"; if(includeTableName) sRet = "BilledAssignmentCallsByTypeAndAuthCode." + sRet; return sRet; }
		public string FnCost(bool includeTableName = false) { var sRet = "Cost"; if(includeTableName) sRet = "BilledAssignmentCallsByTypeAndAuthCode." + sRet; return sRet; }
		public string FnCallCount(bool includeTableName = false) { var sRet = "Call_Count"; if(includeTableName) sRet = "BilledAssignmentCallsByTypeAndAuthCode." + sRet; return sRet; }
		public string FnTotalMinutes(bool includeTableName = false) { var sRet = "Total_Minutes"; if(includeTableName) sRet = "BilledAssignmentCallsByTypeAndAuthCode." + sRet; return sRet; }
		public string FnMissionFundedCost(bool includeTableName = false) { var sRet = "Mission_Funded_Cost"; if(includeTableName) sRet = "BilledAssignmentCallsByTypeAndAuthCode." + sRet; return sRet; }
	}
	/// <summary>
	/// With ExplicitColumns, NPoco reads and writes only the properties marked with its Column
	/// attribute. GUID is the key in both mapping layers.
	/// </summary>
	[Serializable]
	[TableOrView("BilledAssignmentCallsByTypeAndAuthCode")]
	[Lib.NPoco.TableName("BilledAssignmentCallsByTypeAndAuthCode")]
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

		[Unique.Utilities.DTO.Reflection.Column("Call_Type")]
		[Lib.NPoco.Column("Call_Type")]
		public String CallType { get; set; } 

		[Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
		[Lib.NPoco.Column("TypeOfServiceGUID")]
		public Guid? TypeOfServiceGUID { get; set; } 

		/// <summary>
		/// This is a plain string and may be null. IsMatch compares it with string equality, so
		/// null matches only null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Authorization_Code")]
		[Lib.NPoco.Column("Authorization_Code")]
		public String AuthorizationCode { get; set; } 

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
		/// This is a shallow copy through MemberwiseClone. All fields are value types or immutable
		/// strings, so the copy is independent of the original.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic) MemberwiseClone(); }
	}
	public class Compare {
		/// <summary>
		/// Both arguments must be non-null, or the first property read throws
		/// NullReferenceException. Fields are checked in declaration order and the first difference
		/// returns false, so rows with different keys stop at the GUID check.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second) {
			if(first.GUID != second.GUID) return false; 
			if(first.BilledHistoryGUID != second.BilledHistoryGUID) return false; 
			// String != compares by value, ordinal and case-sensitive, so "Local" and "local" do
			// not match.
			if(first.CallType != second.CallType) return false; 
			// This is a lifted nullable comparison: two nulls match, but null against any value
			// does not.
			if(first.TypeOfServiceGUID != second.TypeOfServiceGUID) return false; 
			if(first.AuthorizationCode != second.AuthorizationCode) return false; 
			// Decimal equality ignores scale, so 12.5m and 12.50m count as the same cost.
			if(first.Cost != second.Cost) return false; 
			if(first.CallCount != second.CallCount) return false; 
			// Double comparison is exact. Two NaN values are never equal, so a row whose
			// TotalMinutes is NaN makes IsMatch return false even against itself.
			if(first.TotalMinutes != second.TotalMinutes) return false; 
			if(first.MissionFundedCost != second.MissionFundedCost) return false; 
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		/// <summary>
		/// Each call constructs a new InstanceTableQuery typed by DTOBasic and SchemaName, so every
		/// caller gets its own helper instance.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	} 
}
