/*
 * Maps UCE_DialCodes rows to DTOBasic; each row is a Code string tied to a dial codes group, plus
 * Country, State, Abbv and City text. SchemaDef and SchemaName give the seven column names as
 * constants or as methods that can prefix "UCE_DialCodes.". Compare.IsMatch checks two rows value
 * by value, and Query.GetHelper returns a query helper typed on DTOBasic and SchemaName.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.UCEDialCodes {
	public class SchemaDef {
			public const string TableOrViewName = "UCE_DialCodes";
			public const string FdGUID = "GUID";
			public const string FdDialCodesGroupGUID = "DialCodesGroupGUID";
			public const string FdCode = "Code";
			public const string FdCountry = "Country";
			public const string FdState = "State";
			public const string FdAbbv = "Abbv";
			public const string FdCity = "City";
	}
	public class SchemaName {
			public string TableOrViewName() { return "UCE_DialCodes"; }
			public string FnGUID(bool includeTableName = false) { string tmp = "GUID"; if (includeTableName) { tmp = "UCE_DialCodes." + tmp; } return tmp; }
			public string FnDialCodesGroupGUID(bool includeTableName = false) { string tmp = "DialCodesGroupGUID"; if (includeTableName) { tmp = "UCE_DialCodes." + tmp; } return tmp; }
			/// <summary>
			/// FnCode() gives "Code" and FnCode(true) gives "UCE_DialCodes.Code". The qualified
			/// form is for queries that also touch another table with a column of the same name,
			/// such as the GUID or DialCodesGroupGUID columns that other tables carry.
			/// </summary>
			public string FnCode(bool includeTableName = false) { string tmp = "Code"; if (includeTableName) { tmp = "UCE_DialCodes." + tmp; } return tmp; }
			public string FnCountry(bool includeTableName = false) { string tmp = "Country"; if (includeTableName) { tmp = "UCE_DialCodes." + tmp; } return tmp; }
			public string FnState(bool includeTableName = false) { string tmp = "State"; if (includeTableName) { tmp = "UCE_DialCodes." + tmp; } return tmp; }
			public string FnAbbv(bool includeTableName = false) { string tmp = "Abbv"; if (includeTableName) { tmp = "UCE_DialCodes." + tmp; } return tmp; }
			public string FnCity(bool includeTableName = false) { string tmp = "City"; if (includeTableName) { tmp = "UCE_DialCodes." + tmp; } return tmp; }
	}
	[Serializable, TableOrView("UCE_DialCodes")]
	[TableName("UCE_DialCodes")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField {
			[Unique.Utilities.DTO.Reflection.PrimaryKey]
			[Unique.Utilities.DTO.Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public Guid GUID {get;set;}
			
			/// <summary>
			/// DialCodesGroupGUID is a non-nullable Guid, so every dial code row holds a group id,
			/// which is Guid.Empty if the property was never set.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("DialCodesGroupGUID")]
			[Unique.Lib.NPoco.Column("DialCodesGroupGUID")]
			public Guid DialCodesGroupGUID {get;set;}
			
			/// <summary>
			/// Code is a string rather than a number, so a code is matched by its exact characters
			/// and any leading zeros are kept.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Code")]
			[Unique.Lib.NPoco.Column("Code")]
			public string Code {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("Country")]
			[Unique.Lib.NPoco.Column("Country")]
			public string Country {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("State")]
			[Unique.Lib.NPoco.Column("State")]
			public string State {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("Abbv")]
			[Unique.Lib.NPoco.Column("Abbv")]
			public string Abbv {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("City")]
			[Unique.Lib.NPoco.Column("City")]
			public string City {get;set;}
			
		/// <summary>
	    /// Performs a shallow copy of this instance. This is a MemberwiseClone.
		/// </summary>
		public DTOBasic Copy() {
			// Every property is a Guid or an immutable string, so the shallow copy can be changed
			// without touching the original.
			return (DTOBasic) this.MemberwiseClone();
		}
	}
	public class Compare {
		/// <summary>
		/// A very specific comparison.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second ) {
			// Both rows must be non-null, or the first property read throws
			// NullReferenceException. The string columns are compared ordinally and
			// case-sensitively, so "TX" and "tx" differ, and null differs from an empty string.
			if (first.GUID != second.GUID) return false;
			if (first.DialCodesGroupGUID != second.DialCodesGroupGUID) return false;
			if (first.Code != second.Code) return false;
			if (first.Country != second.Country) return false;
			if (first.State != second.State) return false;
			if (first.Abbv != second.Abbv) return false;
			if (first.City != second.City) return false;
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery <DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery <DTOBasic, SchemaName>();
		}
	}
}
