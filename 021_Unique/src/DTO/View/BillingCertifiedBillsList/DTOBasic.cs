using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Xml.Serialization;
#if !NET35
using System.ComponentModel.DataAnnotations;
#endif

namespace Unique.DTO.View.BillingCertifiedBillsList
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
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillingCyclePlanGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingCyclePlanGUID)]
		public System.Guid? BillingCyclePlanGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAccountNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAccountNumber)]
		public string AccountNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSubscriberGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
		public System.Guid SubscriberGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSubscriber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSubscriber)]
		public string Subscriber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFirstName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFirstName)]
		public string FirstName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdLastName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdLastName)]
		public string LastName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFiscalYear)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFiscalYear)]
		public string FiscalYear { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFromDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFromDate)]
		public System.DateTime? FromDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdToDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdToDate)]
		public System.DateTime? ToDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCertifiedDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCertifiedDate)]
		public System.DateTime CertifiedDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCertifiedNote)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCertifiedNote)]
		public string CertifiedNote { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillingAccountGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGuid)]
		public System.Guid? BillingAccountGuid { get; set; }

		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
}
