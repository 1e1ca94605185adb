/*
 * Maps UCE_CallTypePricing rows to DTOBasic. Each row attaches to a call type and a call pricing
 * group the first and other period and cost, grace time, adjustment, an optional dial codes group
 * and a zone billing flag. SchemaDef and SchemaName expose the eleven column names, and DTOBasic
 * holds a row through NPoco and reflection column attributes. Compare.IsMatch tests two rows
 * column by column, and Query.GetHelper returns a query helper typed on DTOBasic and SchemaName.
 * Each column string appears in all three places and must be kept alike.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.UCECallTypePricing {
	public class SchemaDef {
			public const string TableOrViewName = "UCE_CallTypePricing";
			public const string FdGUID = "GUID";
			public const string FdCallTypeGUID = "CallTypeGUID";
			public const string FdCallPricingGroupGUID = "CallPricingGroupGUID";
			public const string FdFirstPeriod = "First_Period";
			public const string FdFirstCost = "First_Cost";
			public const string FdOtherPeriod = "Other_Period";
			public const string FdOtherCost = "Other_Cost";
			public const string FdGraceTime = "Grace_Time";
			public const string FdAdjustment = "Adjustment";
			public const string FdDialCodesGroupGUID = "DialCodesGroupGUID";
			public const string FdUseZoneBilling = "Use_Zone_Billing";
	}
	public class SchemaName {
			public string TableOrViewName() { return "UCE_CallTypePricing"; }
			public string FnGUID(bool includeTableName = false) { string tmp = "GUID"; if (includeTableName) { tmp = "UCE_CallTypePricing." + tmp; } return tmp; }
			public string FnCallTypeGUID(bool includeTableName = false) { string tmp = "CallTypeGUID"; if (includeTableName) { tmp = "UCE_CallTypePricing." + tmp; } return tmp; }
			public string FnCallPricingGroupGUID(bool includeTableName = false) { string tmp = "CallPricingGroupGUID"; if (includeTableName) { tmp = "UCE_CallTypePricing." + tmp; } return tmp; }
			/// <summary>
			/// With includeTableName true the result is table-qualified, so FnFirstPeriod(true)
			/// gives "UCE_CallTypePricing.First_Period". This keeps the name unambiguous when a
			/// joined table has a column of the same name.
			/// </summary>
			public string FnFirstPeriod(bool includeTableName = false) { string tmp = "First_Period"; if (includeTableName) { tmp = "UCE_CallTypePricing." + tmp; } return tmp; }
			public string FnFirstCost(bool includeTableName = false) { string tmp = "First_Cost"; if (includeTableName) { tmp = "UCE_CallTypePricing." + tmp; } return tmp; }
			public string FnOtherPeriod(bool includeTableName = false) { string tmp = "Other_Period"; if (includeTableName) { tmp = "UCE_CallTypePricing." + tmp; } return tmp; }
			public string FnOtherCost(bool includeTableName = false) { string tmp = "Other_Cost"; if (includeTableName) { tmp = "UCE_CallTypePricing." + tmp; } return tmp; }
			public string FnGraceTime(bool includeTableName = false) { string tmp = "Grace_Time"; if (includeTableName) { tmp = "UCE_CallTypePricing." + tmp; } return tmp; }
			public string FnAdjustment(bool includeTableName = false) { string tmp = "Adjustment"; if (includeTableName) { tmp = "UCE_CallTypePricing." + tmp; } return tmp; }
			public string FnDialCodesGroupGUID(bool includeTableName = false) { string tmp = "DialCodesGroupGUID"; if (includeTableName) { tmp = "UCE_CallTypePricing." + tmp; } return tmp; }
			public string FnUseZoneBilling(bool includeTableName = false) { string tmp = "Use_Zone_Billing"; if (includeTableName) { tmp = "UCE_CallTypePricing." + tmp; } return tmp; }
	}
	[Serializable, TableOrView("UCE_CallTypePricing")]
	[TableName("UCE_CallTypePricing")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField {
			[Unique.Utilities.DTO.Reflection.PrimaryKey]
			[Unique.Utilities.DTO.Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public Guid GUID {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("CallTypeGUID")]
			[Unique.Lib.NPoco.Column("CallTypeGUID")]
			public Guid CallTypeGUID {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("CallPricingGroupGUID")]
			[Unique.Lib.NPoco.Column("CallPricingGroupGUID")]
			public Guid CallPricingGroupGUID {get;set;}
			
			/// <summary>
			/// The costs below are float, so they hold about seven significant digits; a cost such
			/// as 0.1 is stored as the nearest float, not exactly.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("First_Period")]
			[Unique.Lib.NPoco.Column("First_Period")]
			public int FirstPeriod {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("First_Cost")]
			[Unique.Lib.NPoco.Column("First_Cost")]
			public float FirstCost {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("Other_Period")]
			[Unique.Lib.NPoco.Column("Other_Period")]
			public int OtherPeriod {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("Other_Cost")]
			[Unique.Lib.NPoco.Column("Other_Cost")]
			public float OtherCost {get;set;}
			
			/// <summary>
			/// GraceTime and Adjustment are byte, limited to 0 through 255. Assigning an int needs
			/// a cast, and an unchecked cast wraps, so 300 becomes 44.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Grace_Time")]
			[Unique.Lib.NPoco.Column("Grace_Time")]
			public byte GraceTime {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("Adjustment")]
			[Unique.Lib.NPoco.Column("Adjustment")]
			public byte Adjustment {get;set;}
			
			/// <summary>
			/// DialCodesGroupGUID is the only nullable link here, so a pricing row may have no dial
			/// codes group. CallTypeGUID and CallPricingGroupGUID always hold a Guid.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("DialCodesGroupGUID")]
			[Unique.Lib.NPoco.Column("DialCodesGroupGUID")]
			public Guid? DialCodesGroupGUID {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("Use_Zone_Billing")]
			[Unique.Lib.NPoco.Column("Use_Zone_Billing")]
			public bool UseZoneBilling {get;set;}
			
		/// <summary>
	    /// Performs a shallow copy of this instance. This is a MemberwiseClone.
		/// </summary>
		public DTOBasic Copy() {
			// Every property is a value type or Guid?, so the memberwise copy shares nothing
			// mutable with the original.
			return (DTOBasic) this.MemberwiseClone();
		}
	}
	public class Compare {
		/// <summary>
		/// A very specific comparison.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second ) {
			// Both arguments must be non-null, or reading the first property throws
			// NullReferenceException. The checks stop at the first differing column.
			if (first.GUID != second.GUID) return false;
			if (first.CallTypeGUID != second.CallTypeGUID) return false;
			if (first.CallPricingGroupGUID != second.CallPricingGroupGUID) return false;
			if (first.FirstPeriod != second.FirstPeriod) return false;
			// Float costs are compared exactly, with no tolerance, so 1.5f and 1.5000001f count as
			// different. A NaN cost never equals itself, so a row holding NaN matches no row,
			// itself included.
			if (first.FirstCost != second.FirstCost) return false;
			if (first.OtherPeriod != second.OtherPeriod) return false;
			if (first.OtherCost != second.OtherCost) return false;
			if (first.GraceTime != second.GraceTime) return false;
			if (first.Adjustment != second.Adjustment) return false;
			// Two null dial codes groups match, while null against any Guid does not.
			if (first.DialCodesGroupGUID != second.DialCodesGroupGUID) return false;
			if (first.UseZoneBilling != second.UseZoneBilling) return false;
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery <DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery <DTOBasic, SchemaName>();
		}
	}
}
