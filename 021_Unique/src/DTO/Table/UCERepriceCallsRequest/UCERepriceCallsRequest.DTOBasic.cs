/*
 * Maps rows of the UCE_RepriceCalls_Request table to objects. DTOBasic holds one property per
 * column, each tagged for both the reflection layer and the NPoco mapper. Compare checks two rows
 * field by field, and Query hands out a query helper typed with this DTO and the SchemaName type
 * of this namespace.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.UCERepriceCallsRequest
{
	/// <summary>
	/// With ExplicitColumns, only properties that carry a Column attribute are mapped, so a new
	/// property needs both Column attributes.
	/// </summary>
	[Serializable]
	[TableOrView("UCE_RepriceCalls_Request")]
	[TableName("UCE_RepriceCalls_Request")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Reprice_Parameters")]
		[Unique.Lib.NPoco.Column("Reprice_Parameters")]
		public string RepriceParameters { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Date_Time")]
		[Unique.Lib.NPoco.Column("Date_Time")]
		public System.DateTime DateTime { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Status")]
		[Unique.Lib.NPoco.Column("Status")]
		public byte Status { get; set; }
		/// <summary>
		/// A null here differs from 0 in IsMatch, and two nulls count as equal.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Records_Updated")]
		[Unique.Lib.NPoco.Column("Records_Updated")]
		public int? RecordsUpdated { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Records_Skipped")]
		[Unique.Lib.NPoco.Column("Records_Skipped")]
		public int? RecordsSkipped { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("ReportKey")]
		[Unique.Lib.NPoco.Column("ReportKey")]
		public string ReportKey { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Message")]
		[Unique.Lib.NPoco.Column("Message")]
		public string Message { get; set; }

		/// <summary>
		/// The shallow clone still gives a copy that can be changed on its own, because every field
		/// is a value type or an immutable string.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// This throws if either argument is null, and strings are compared case-sensitively.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.RepriceParameters != second.RepriceParameters) return false;
			if (first.DateTime != second.DateTime) return false;
			if (first.Status != second.Status) return false;
			if (first.RecordsUpdated != second.RecordsUpdated) return false;
			if (first.RecordsSkipped != second.RecordsSkipped) return false;
			if (first.ReportKey != second.ReportKey) return false;
			if (first.Message != second.Message) return false;
			return true;
		}
	}

	public class Query : CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
