/*
 * Maps UCE_CallPricingSwitchAssoc rows, each pairing a switch with a call pricing group, to
 * DTOBasic, alongside the usual name constants, table-qualifying name methods, value comparison
 * and query helper. Unlike the GUID-keyed tables, this one has no GUID column, and its DTOBasic
 * does not implement GUIDField.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.UCECallPricingSwitchAssoc {
	public class SchemaDef {
			public const string TableOrViewName = "UCE_CallPricingSwitchAssoc";
			public const string FdCallPricingGroupGUID = "CallPricingGroupGUID";
			public const string FdSwitchGUID = "SwitchGUID";
	}
	public class SchemaName {
			public string TableOrViewName() { return "UCE_CallPricingSwitchAssoc"; }
			public string FnCallPricingGroupGUID(bool includeTableName = false) { string tmp = "CallPricingGroupGUID"; if (includeTableName) { tmp = "UCE_CallPricingSwitchAssoc." + tmp; } return tmp; }
			public string FnSwitchGUID(bool includeTableName = false) { string tmp = "SwitchGUID"; if (includeTableName) { tmp = "UCE_CallPricingSwitchAssoc." + tmp; } return tmp; }
	}
	/// <summary>
	/// Both the NPoco and the reflection attributes mark SwitchGUID as the primary key, so a row is
	/// identified by its switch and not by its pricing group.
	/// </summary>
	[Serializable, TableOrView("UCE_CallPricingSwitchAssoc")]
	[TableName("UCE_CallPricingSwitchAssoc")]
	[Unique.Lib.NPoco.PrimaryKey("SwitchGUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase {
			[Unique.Utilities.DTO.Reflection.Column("CallPricingGroupGUID")]
			[Unique.Lib.NPoco.Column("CallPricingGroupGUID")]
			public Guid CallPricingGroupGUID {get;set;}
			
			[Unique.Utilities.DTO.Reflection.PrimaryKey]
			[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
			[Unique.Lib.NPoco.Column("SwitchGUID")]
			public Guid SwitchGUID {get;set;}
			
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
			// Both columns are compared, so matching SwitchGUID alone is not enough: a row
			// reassigned to another pricing group does not match its old version.
			if (first.CallPricingGroupGUID != second.CallPricingGroupGUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery <DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery <DTOBasic, SchemaName>();
		}
	}
}
