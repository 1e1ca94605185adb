using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Xml.Serialization;
#if !NET35
using System.ComponentModel.DataAnnotations;
#endif

namespace Unique.DTO.View.BillingCycleHistoryDetailList
{
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillingCycleHistoryGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingCycleHistoryGUID)]
		public System.Guid BillingCycleHistoryGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBilledHistoryGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBilledHistoryGUID)]
		public System.Guid BilledHistoryGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillingAccountGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGUID)]
		public System.Guid BillingAccountGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAccountNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAccountNumber)]
		public string AccountNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAccountType)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAccountType)]
		public byte AccountType { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillFromDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillFromDate)]
		public System.DateTime BillFromDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillToDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillToDate)]
		public System.DateTime BillToDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdTotalPayment)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTotalPayment)]
		public decimal? TotalPayment { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdTotalOneTimeCharge)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTotalOneTimeCharge)]
		public decimal? TotalOneTimeCharge { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdTotalRecurringCharge)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTotalRecurringCharge)]
		public decimal? TotalRecurringCharge { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdTotalCallCharge)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTotalCallCharge)]
		public decimal? TotalCallCharge { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdTotalAdjustmentCharge)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTotalAdjustmentCharge)]
		public decimal? TotalAdjustmentCharge { get; set; }

		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
}
