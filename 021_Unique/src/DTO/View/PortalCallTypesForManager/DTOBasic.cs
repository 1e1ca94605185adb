/*
 * Maps each row of the PortalCallTypesForManager view onto DTOBasic through NPoco column
 * attributes. Each of those is paired with a reflection Column attribute of the same name, and
 * Query is an empty CommonQuery subclass typed to this DTO. The attribute strings equal the
 * SchemaDef constants in this namespace, so renaming a column means changing all three together.
 */
using System;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalCallTypesForManager
{
	/// <summary>
	/// With ExplicitColumns, NPoco maps only the properties that carry its Column attribute.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("PortalCallTypesForManager")]
	[TableName("PortalCallTypesForManager")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase
	{
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		public Guid BillingAccountGUID { get; set; }

		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		public Guid SubscriberGUID { get; set; }

		[Unique.Lib.NPoco.Column("Bill_From_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Bill_From_Date")]
		public DateTime BillFromDate { get; set; }

		[Unique.Lib.NPoco.Column("Bill_To_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Bill_To_Date")]
		public DateTime BillToDate { get; set; }

		[Unique.Lib.NPoco.Column("BilledHistoryGUID")]
		[Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
		public Guid? BilledHistoryGUID { get; set; }

		[Unique.Lib.NPoco.Column("Call_Type")]
		[Unique.Utilities.DTO.Reflection.Column("Call_Type")]
		public string CallType { get; set; }

		[Unique.Lib.NPoco.Column("Total_Duration")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Duration")]
		public double? TotalDuration { get; set; }

		[Unique.Lib.NPoco.Column("Total_Cost")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Cost")]
		public decimal? TotalCost { get; set; }

		[Unique.Lib.NPoco.Column("Total_Calls")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Calls")]
		public int? TotalCalls { get; set; }

		public DTOBasic Copy()
		{
			// Shallow copy; every property is a value type or a string, so setting one on the copy
			// leaves the original as it was.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
