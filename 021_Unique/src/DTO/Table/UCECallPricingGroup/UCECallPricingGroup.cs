/*
 * Maps the UCE_CallPricingGroup table, a GUID key plus a Call_Pricing_Group text column, to
 * DTOBasic. SchemaDef and SchemaName give its names as constants or as optionally table-qualified
 * strings, Compare.IsMatch tests two rows for equal values, and Query.GetHelper returns a query
 * helper bound to DTOBasic and SchemaName.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.UCECallPricingGroup {
	public class SchemaDef {
			public const string TableOrViewName = "UCE_CallPricingGroup";
			public const string FdGUID = "GUID";
			public const string FdCallPricingGroup = "Call_Pricing_Group";
	}
	public class SchemaName {
			public string TableOrViewName() { return "UCE_CallPricingGroup"; }
			public string FnGUID(bool includeTableName = false) { string tmp = "GUID"; if (includeTableName) { tmp = "UCE_CallPricingGroup." + tmp; } return tmp; }
			public string FnCallPricingGroup(bool includeTableName = false) { string tmp = "Call_Pricing_Group"; if (includeTableName) { tmp = "UCE_CallPricingGroup." + tmp; } return tmp; }
	}
	[Serializable, TableOrView("UCE_CallPricingGroup")]
	[TableName("UCE_CallPricingGroup")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField {
			[Unique.Utilities.DTO.Reflection.PrimaryKey]
			[Unique.Utilities.DTO.Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public Guid GUID {get;set;}
			
			/// <summary>
			/// The property name CallPricingGroup differs from the column name Call_Pricing_Group.
			/// The mapping rests on the underscored string in both Column attributes, not on the
			/// property name.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Call_Pricing_Group")]
			[Unique.Lib.NPoco.Column("Call_Pricing_Group")]
			public string CallPricingGroup {get;set;}
			
		/// <summary>
	    /// Performs a shallow copy of this instance. This is a MemberwiseClone.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	}
	public class Compare {
		/// <summary>
		/// A very specific comparison.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second ) {
			if (first.GUID != second.GUID) return false;
			// String == compares by value, ordinally and case-sensitively, so "Local" and "local"
			// differ, and null differs from an empty string.
			if (first.CallPricingGroup != second.CallPricingGroup) return false;
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery <DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery <DTOBasic, SchemaName>();
		}
	}
}
