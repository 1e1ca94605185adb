/*
 * Maps one BillingPeriodInvoiceImportFileAssociatedFilters row onto properties. Each property
 * carries a column attribute from the reflection utilities and one from the NPoco layer, and both
 * take the same SchemaDef constant, so a new column needs both attributes.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingPeriodInvoiceImportFileAssociatedFilters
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
		/// <summary>
		/// The class-level NPoco key gives "GUID" as a literal, and that literal must stay equal to
		/// SchemaDef.FdGUID.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingPeriodInvoiceImportFileGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingPeriodInvoiceImportFileGUID)]
		public Guid BillingPeriodInvoiceImportFileGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFilterType)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFilterType)]
		public byte FilterType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAssociatedGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAssociatedGUID)]
		public Guid AssociatedGUID { get; set; }
		/// <summary>
		/// MemberwiseClone makes a shallow copy, but every property here is a value type, so the
		/// copy shares nothing with the source.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone( );
		}
	}
}
