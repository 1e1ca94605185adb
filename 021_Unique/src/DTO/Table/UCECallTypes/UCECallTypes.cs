/*
 * Maps UCE_CallTypes rows to DTOBasic, together with name constants, table-qualifying name
 * methods, a value comparison and a query helper. Each row is a named call type with an optional
 * type-of-service link and an optional do-not-bill flag.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.UCECallTypes {
	public class SchemaDef {
			public const string TableOrViewName = "UCE_CallTypes";
			public const string FdGUID = "GUID";
			public const string FdCallType = "Call_Type";
			public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
			public const string FdDoNotBill = "Do_Not_Bill";
	}
	public class SchemaName {
			public string TableOrViewName() { return "UCE_CallTypes"; }
			public string FnGUID(bool includeTableName = false) { string tmp = "GUID"; if (includeTableName) { tmp = "UCE_CallTypes." + tmp; } return tmp; }
			public string FnCallType(bool includeTableName = false) { string tmp = "Call_Type"; if (includeTableName) { tmp = "UCE_CallTypes." + tmp; } return tmp; }
			public string FnTypeOfServiceGUID(bool includeTableName = false) { string tmp = "TypeOfServiceGUID"; if (includeTableName) { tmp = "UCE_CallTypes." + tmp; } return tmp; }
			public string FnDoNotBill(bool includeTableName = false) { string tmp = "Do_Not_Bill"; if (includeTableName) { tmp = "UCE_CallTypes." + tmp; } return tmp; }
	}
	[Serializable, TableOrView("UCE_CallTypes")]
	[TableName("UCE_CallTypes")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField {
			[Unique.Utilities.DTO.Reflection.PrimaryKey]
			[Unique.Utilities.DTO.Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public Guid GUID {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("Call_Type")]
			[Unique.Lib.NPoco.Column("Call_Type")]
			public string CallType {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
			[Unique.Lib.NPoco.Column("TypeOfServiceGUID")]
			public Guid? TypeOfServiceGUID {get;set;}
			
			/// <summary>
			/// DoNotBill is bool?, so it has three states: true, false, or null when the column
			/// holds no value. Code reading it has to decide how null is treated.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Do_Not_Bill")]
			[Unique.Lib.NPoco.Column("Do_Not_Bill")]
			public bool? DoNotBill {get;set;}
			
		/// <summary>
	    /// Performs a shallow copy of this instance. This is a MemberwiseClone.
		/// </summary>
		public DTOBasic Copy() {
			// All fields are value types or a string, which is immutable, so changing the copy
			// does not affect the original.
			return (DTOBasic) this.MemberwiseClone();
		}
	}
	public class Compare {
		/// <summary>
		/// A very specific comparison.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second ) {
			if (first.GUID != second.GUID) return false;
			// CallType uses string ==, an ordinal, case-sensitive value comparison, so "Local" and
			// "local" differ, and null differs from an empty string.
			if (first.CallType != second.CallType) return false;
			if (first.TypeOfServiceGUID != second.TypeOfServiceGUID) return false;
			// Lifted == on bool? treats null and false as different, so a row with DoNotBill null
			// does not match one with false.
			if (first.DoNotBill != second.DoNotBill) return false;
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery <DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery <DTOBasic, SchemaName>();
		}
	}
}
