/*
 * Maps UCE_DialCodesGroup rows, a GUID key and a Dial_Codes_Group name, to DTOBasic.
 * Compare.IsMatch tests two rows by value, and Query.GetHelper returns a query helper typed on
 * DTOBasic and the namespace's SchemaName.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.UCEDialCodesGroup {
	[Serializable, TableOrView("UCE_DialCodesGroup")]
	[TableName("UCE_DialCodesGroup")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField {
			[Unique.Utilities.DTO.Reflection.PrimaryKey]
			[Unique.Utilities.DTO.Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public Guid GUID {get;set;}
			
			[Unique.Utilities.DTO.Reflection.Column("Dial_Codes_Group")]
			[Unique.Lib.NPoco.Column("Dial_Codes_Group")]
			public string DialCodesGroup {get;set;}
			
		/// <summary>
	    /// Performs a shallow copy of this instance. This is a MemberwiseClone.
		/// </summary>
		public DTOBasic Copy() {
			// Both properties are a value type or an immutable string, so the copy is independent
			// of the original.
			return (DTOBasic) this.MemberwiseClone();
		}
	}
	public class Compare {
		/// <summary>
		/// A very specific comparison.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second ) {
			if (first.GUID != second.GUID) return false;
			// Names are compared with string ==, so the check is ordinal and case-sensitive, and a
			// null name matches only another null.
			if (first.DialCodesGroup != second.DialCodesGroup) return false;
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery <DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery <DTOBasic, SchemaName>();
		}
	}
}
