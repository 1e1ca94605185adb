/*
 * Maps one BillingPeriodNumberAggregate row onto typed properties for the data layer. Each
 * property carries a reflection-utility column attribute and an NPoco column attribute, both fed
 * from the same SchemaDef constant. The class-level NPoco key repeats "GUID" as a literal, which
 * must match SchemaDef.FdGUID. ExplicitColumns limits NPoco mapping to tagged properties, so a
 * property without the attribute is left out of reads and writes.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingPeriodNumberAggregate
{
	/// <summary>
	/// The basic data transfer object.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }
		/// <summary>
		/// GUID and BillingRunGUID are non-nullable. The VendorGUID, OrganizationGUID and
		/// CustomerCodeGUID links further down are nullable and may be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingRunGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingRunGUID)]
		public Guid BillingRunGUID { get; set; }
		/// <summary>
		/// CustomerCode, VendorName and OrganizationName hold text alongside their matching GUID
		/// properties below. Each one is set on its own, because the class has no logic that ties a
		/// name to its key.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCustomerCode)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCustomerCode)]
		public string CustomerCode { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdItemNumberorName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdItemNumberorName)]
		public string ItemNumberorName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdInvoiceNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdInvoiceNumber)]
		public string InvoiceNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdInvoiceDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdInvoiceDate)]
		public DateTime? InvoiceDate { get; set; }
		/// <summary>
		/// ItemType is a nullable byte, so it holds a value from 0 to 255 or null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdItemType)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdItemType)]
		public byte? ItemType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCallType)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCallType)]
		public string CallType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdVendorName)]
		public string VendorName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
		public string OrganizationName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDeviceType)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdDeviceType)]
		public string DeviceType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPurchaseTrackingNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPurchaseTrackingNumber)]
		public string PurchaseTrackingNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTariff)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTariff)]
		public string Tariff { get; set; }
		/// <summary>
		/// TotalAmount and HasDetail are non-nullable, so the object always holds a value for them.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalAmount)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTotalAmount)]
		public decimal TotalAmount { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdHasDetail)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdHasDetail)]
		public bool HasDetail { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendorGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdVendorGUID)]
		public Guid? VendorGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
		public Guid? OrganizationGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCustomerCodeGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCustomerCodeGUID)]
		public Guid? CustomerCodeGUID { get; set; }
		/// <summary>
		/// MemberwiseClone is shallow. The string properties end up shared with the source, which
		/// does no harm because strings are immutable, and all other properties are value types.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone( );
		}
	}
}
