/*
 * Maps one row of the BulkImportProjectCellPhoneDefault table onto a serializable object whose
 * properties each bind to a column. Every column name comes from a SchemaDef constant. Each
 * property repeats that constant in two Column attributes, one from
 * Unique.Utilities.DTO.Reflection and one from Unique.Lib.NPoco, so both mapping paths read the
 * same name. GUID is marked as the primary key in both attribute sets. Copy gives a second
 * instance with the same values, and Compare.IsMatch in the same namespace checks two instances
 * property by property.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.BulkImportProjectCellPhoneDefault
{
	/// <summary>
	/// The class-level attributes take the table name from SchemaDef.TableOrViewName and the key
	/// column from SchemaDef.FdGUID, so changing either constant changes the table and key mapping
	/// everywhere at once.
	/// </summary>
	[Serializable()]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
	    /// <summary>
	    /// Fully qualified attribute names are needed here because both imported namespaces supply
	    /// PrimaryKey and Column, so an unqualified use would be ambiguous.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public System.Guid GUID { get; set; }

		/// <summary>
		/// BulkImportProjectGUID is a plain Guid and can never be null. A new instance holds the
		/// default Guid here until the property is set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBulkImportProjectGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBulkImportProjectGUID)]
		public System.Guid BulkImportProjectGUID { get; set; }

		/// <summary>
		/// As a Guid?, SiteGUID can be left without a value, like the other nullable Guid
		/// properties below.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
		public System.Guid? SiteGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellPhoneTypeGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellPhoneTypeGUID)]
		public System.Guid? CellPhoneTypeGUID { get; set; }

		/// <summary>
		/// String columns can hold null as well as empty text, and Compare.IsMatch treats those two
		/// as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSimNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSimNumber)]
		public string SimNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPINNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPINNumber)]
		public string PINNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVendor)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdVendor)]
		public System.Guid? Vendor { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdServiceProvider)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdServiceProvider)]
		public System.Guid? ServiceProvider { get; set; }

		/// <summary>
		/// PublishingOption is a byte?, so it holds 0 to 255 or null. Compare.IsMatch widens it to
		/// int? before comparing.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPublishingOption)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPublishingOption)]
		public byte? PublishingOption { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
		public System.Guid? OrganizationGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
		public System.Guid? SubscriberGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEndUser)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdEndUser)]
		public string EndUser { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJobTitle)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdJobTitle)]
		public string JobTitle { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdOrderNumber)]
		public string OrderNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPurchaseOrderNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPurchaseOrderNumber)]
		public string PurchaseOrderNumber { get; set; }

		/// <summary>
		/// This nullable date starts as null on a new instance, as do CellDate1 to CellDate5.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellPhoneInstallDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellPhoneInstallDate)]
		public DateTime? CellPhoneInstallDate { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPurchaseTrackingNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPurchaseTrackingNumber)]
		public string PurchaseTrackingNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTariff)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTariff)]
		public string Tariff { get; set; }

		/// <summary>
		/// Each of the fifteen CellMisc strings maps to a Cell_Misc_n column. The underscore form
		/// comes from SchemaDef, not from the property name.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc1)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc1)]
		public string CellMisc1 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc2)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc2)]
		public string CellMisc2 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc3)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc3)]
		public string CellMisc3 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc4)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc4)]
		public string CellMisc4 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc5)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc5)]
		public string CellMisc5 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc6)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc6)]
		public string CellMisc6 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc7)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc7)]
		public string CellMisc7 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc8)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc8)]
		public string CellMisc8 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc9)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc9)]
		public string CellMisc9 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc10)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc10)]
		public string CellMisc10 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc11)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc11)]
		public string CellMisc11 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc12)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc12)]
		public string CellMisc12 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc13)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc13)]
		public string CellMisc13 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc14)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc14)]
		public string CellMisc14 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellMisc15)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellMisc15)]
		public string CellMisc15 { get; set; }

		/// <summary>
		/// CellDate1 to CellDate5 map to the Cell_Date_1 to Cell_Date_5 columns.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellDate1)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellDate1)]
		public DateTime? CellDate1 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellDate2)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellDate2)]
		public DateTime? CellDate2 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellDate3)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellDate3)]
		public DateTime? CellDate3 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellDate4)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellDate4)]
		public DateTime? CellDate4 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCellDate5)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCellDate5)]
		public DateTime? CellDate5 { get; set; }

	    /// <summary>
	    /// Leaves every property at its default: nullable and string properties are null, and the
	    /// two Guid properties hold the default Guid.
	    /// </summary>
	    public DTOBasic()
	    {
	    }

	    /// <summary>
	    /// Returns a shallow copy made by MemberwiseClone. Every property is a value type or an
	    /// immutable string, so later changes on the copy do not reach the original.
	    /// </summary>
	    public DTOBasic Copy()
	    {
	        return ((DTOBasic)this.MemberwiseClone());
	    }

	}
}
