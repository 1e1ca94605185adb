using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Xml.Serialization;
#if !NET35
using System.ComponentModel.DataAnnotations;
#endif

namespace Unique.DTO.View.BillingCertifiedPeriodList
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
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFiscalYear)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFiscalYear)]
		public string FiscalYear { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFromMonth)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFromMonth)]
		public int? FromMonth { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFromDay)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFromDay)]
		public int? FromDay { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdToMonth)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdToMonth)]
		public int? ToMonth { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdToDay)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdToDay)]
		public int? ToDay { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdTotalCertifiedBills)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTotalCertifiedBills)]
		public int? TotalCertifiedBills { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdTotalUncertifiedBills)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTotalUncertifiedBills)]
		public int? TotalUncertifiedBills { get; set; }

		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
}
