using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Xml.Serialization;
#if !NET35
using System.ComponentModel.DataAnnotations;
#endif

namespace Unique.DTO.View.BillingFundedAccountYear
{
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
	            , GUIDField
	{
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFundedProgramGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFundedProgramGUID)]
		public System.Guid FundedProgramGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillingAccountGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGUID)]
		public System.Guid BillingAccountGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFundsCenter)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFundsCenter)]
		public string FundsCenter { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFund)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFund)]
		public string Fund { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFunctionalArea)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFunctionalArea)]
		public string FunctionalArea { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFundStatusInformation)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFundStatusInformation)]
		public string FundStatusInformation { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAdditionalFundInformation)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAdditionalFundInformation)]
		public string AdditionalFundInformation { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFiscalYearName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFiscalYearName)]
		public string FiscalYearName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDistributionFA)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdDistributionFA)]
		public string DistributionFA { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAllotment)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAllotment)]
		public decimal Allotment { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAvailableAllotment)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAvailableAllotment)]
		public decimal AvailableAllotment { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFundingUpdatedDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFundingUpdatedDate)]
		public System.DateTime? FundingUpdatedDate { get; set; }

		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
}
