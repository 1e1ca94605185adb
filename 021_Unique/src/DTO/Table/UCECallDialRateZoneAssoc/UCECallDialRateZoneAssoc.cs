/*
 * Maps rows of the UCE_CallDialRateZoneAssoc table, which link a call pricing group, a dial codes
 * group and a dial code to an optional rate group and zone group. SchemaDef and SchemaName carry
 * the same table and column strings that the attributes on DTOBasic repeat, so a renamed column
 * must change in all three places. Compare.IsMatch checks two rows field by field, and
 * Query.GetHelper hands back a query helper typed on DTOBasic and SchemaName.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.UCECallDialRateZoneAssoc {
	public class SchemaDef {
			public const string TableOrViewName = "UCE_CallDialRateZoneAssoc";
			public const string FdGUID = "GUID";
			public const string FdCallPricingGroupGUID = "CallPricingGroupGUID";
			public const string FdDialCodesGroupGUID = "DialCodesGroupGUID";
			public const string FdDialCodeGUID = "DialCodeGUID";
			public const string FdRateGroupsGUID = "RateGroupsGUID";
			public const string FdZoneGroupsGUID = "ZoneGroupsGUID";
	}
	public class SchemaName {
			public string TableOrViewName() { return "UCE_CallDialRateZoneAssoc"; }
			/// <summary>
			/// Each Fn method starts from the bare column name and prepends
			/// "UCE_CallDialRateZoneAssoc." only when includeTableName is true, so
			/// FnDialCodeGUID(true) gives "UCE_CallDialRateZoneAssoc.DialCodeGUID".
			/// </summary>
			public string FnGUID(bool includeTableName = false) { string tmp = "GUID"; if (includeTableName) { tmp = "UCE_CallDialRateZoneAssoc." + tmp; } return tmp; }
			public string FnCallPricingGroupGUID(bool includeTableName = false) { string tmp = "CallPricingGroupGUID"; if (includeTableName) { tmp = "UCE_CallDialRateZoneAssoc." + tmp; } return tmp; }
			public string FnDialCodesGroupGUID(bool includeTableName = false) { string tmp = "DialCodesGroupGUID"; if (includeTableName) { tmp = "UCE_CallDialRateZoneAssoc." + tmp; } return tmp; }
			public string FnDialCodeGUID(bool includeTableName = false) { string tmp = "DialCodeGUID"; if (includeTableName) { tmp = "UCE_CallDialRateZoneAssoc." + tmp; } return tmp; }
			public string FnRateGroupsGUID(bool includeTableName = false) { string tmp = "RateGroupsGUID"; if (includeTableName) { tmp = "UCE_CallDialRateZoneAssoc." + tmp; } return tmp; }
			public string FnZoneGroupsGUID(bool includeTableName = false) { string tmp = "ZoneGroupsGUID"; if (includeTableName) { tmp = "UCE_CallDialRateZoneAssoc." + tmp; } return tmp; }
	}
	/// <summary>
	/// Under NPoco's ExplicitColumns convention, only properties marked with its Column attribute
	/// are mapped, so a new property without one is neither read nor written. The separate
	/// Unique.Utilities reflection attributes must be added alongside it.
	/// </summary>
	[Serializable, TableOrView("UCE_CallDialRateZoneAssoc")]
	[TableName("UCE_CallDialRateZoneAssoc")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField {
			[Unique.Utilities.DTO.Reflection.PrimaryKey]
			[Unique.Utilities.DTO.Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public Guid GUID {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("CallPricingGroupGUID")]
			[Unique.Lib.NPoco.Column("CallPricingGroupGUID")]
			public Guid CallPricingGroupGUID {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("DialCodesGroupGUID")]
			[Unique.Lib.NPoco.Column("DialCodesGroupGUID")]
			public Guid DialCodesGroupGUID {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("DialCodeGUID")]
			[Unique.Lib.NPoco.Column("DialCodeGUID")]
			public Guid DialCodeGUID {get;set;}
			
			/// <summary>
			/// RateGroupsGUID and ZoneGroupsGUID are nullable, so a row may leave either group
			/// unset. The three columns above always hold a Guid, which is Guid.Empty when never
			/// set.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("RateGroupsGUID")]
			[Unique.Lib.NPoco.Column("RateGroupsGUID")]
			public Guid? RateGroupsGUID {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("ZoneGroupsGUID")]
			[Unique.Lib.NPoco.Column("ZoneGroupsGUID")]
			public Guid? ZoneGroupsGUID {get;set;}
			
		/// <summary>
	    /// Performs a shallow copy of this instance. This is a MemberwiseClone.
		/// </summary>
		public DTOBasic Copy() {
			// All properties are Guid or Guid?, both value types, so setting a property on the
			// copy leaves the original unchanged.
			return (DTOBasic) this.MemberwiseClone();
		}
	}
	public class Compare {
		/// <summary>
		/// A very specific comparison.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second ) {
			// Both arguments must be non-null, or the first property read throws
			// NullReferenceException. The checks return false at the first differing column, in
			// column order.
			if (first.GUID != second.GUID) return false;
			if (first.CallPricingGroupGUID != second.CallPricingGroupGUID) return false;
			if (first.DialCodesGroupGUID != second.DialCodesGroupGUID) return false;
			if (first.DialCodeGUID != second.DialCodeGUID) return false;
			// For the nullable columns, two nulls count as equal, while null against any Guid,
			// even Guid.Empty, counts as different.
			if (first.RateGroupsGUID != second.RateGroupsGUID) return false;
			if (first.ZoneGroupsGUID != second.ZoneGroupsGUID) return false;
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery <DTOBasic, SchemaName> GetHelper() {
			// Each call returns a fresh helper instance rather than a shared one.
			return new InstanceTableQuery <DTOBasic, SchemaName>();
		}
	}
}
