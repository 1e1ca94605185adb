using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Xml.Serialization;
#if !NET35
using System.ComponentModel.DataAnnotations;
#endif

namespace Unique.DTO.View.BillingCycleHistoryFailedAccountList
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
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillingAccountGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGUID)]
		public System.Guid BillingAccountGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAccountNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAccountNumber)]
		public string AccountNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdStatus)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdStatus)]
		public string Status { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdErrorMessage)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdErrorMessage)]
		public string ErrorMessage { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdTechnicalDetails)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTechnicalDetails)]
		public string TechnicalDetails { get; set; }

		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
}
