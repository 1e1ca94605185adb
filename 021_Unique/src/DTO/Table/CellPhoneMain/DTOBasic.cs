/*
 * Holds one CellPhoneMain row as a property bag mapped to its columns. Each property carries two
 * Column attributes naming the same column for two mapping layers, Unique.Utilities.DTO.Reflection
 * and Unique.Lib.NPoco. Class-level attributes name the table for both layers and mark GUID as the
 * primary key. ExplicitColumns means only properties carrying the NPoco Column attribute are
 * mapped. Copy gives a separate instance that Compare.IsMatch can check against the original.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Newtonsoft.Json;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.CellPhoneMain
{
	/// <summary>
	/// Table/View: CellPhoneMain
	/// </summary>
	[TableOrView("CellPhoneMain")]
	[TableName("CellPhoneMain")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	[Serializable]
	public class DTOBasic : IDTOBase, GUIDField
	{
		
		/// <summary>
		/// The key is marked for both layers, and the string in each Column attribute must stay
		/// equal to the class-level PrimaryKey("GUID"). Property names can change freely, but the
		/// attribute strings are the column names.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		
		/// <summary>
		/// Column names use underscores that the property names drop, so Telephone_Number maps to
		/// TelephoneNumber only through these attributes.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Telephone_Number")]
		[Unique.Lib.NPoco.Column("Telephone_Number")]
		public string TelephoneNumber { get; set; }
		
		/// <summary>
		/// Non-nullable, so an unset value is Guid.Empty rather than null. CellPhoneTypeGUID is the
		/// same, while Vendor, ServiceProvider, OrganizationGUID and SubscriberGUID allow null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public Guid SiteGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("CellPhoneTypeGUID")]
		[Unique.Lib.NPoco.Column("CellPhoneTypeGUID")]
		public Guid CellPhoneTypeGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Sim_Number")]
		[Unique.Lib.NPoco.Column("Sim_Number")]
		public string SimNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("PIN_Number")]
		[Unique.Lib.NPoco.Column("PIN_Number")]
		public string PINNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Vendor")]
		[Unique.Lib.NPoco.Column("Vendor")]
		public Guid? Vendor { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Service_Provider")]
		[Unique.Lib.NPoco.Column("Service_Provider")]
		public Guid? ServiceProvider { get; set; }
		
		/// <summary>
		/// A byte, so values are limited to 0 through 255.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Publishing_Option")]
		[Unique.Lib.NPoco.Column("Publishing_Option")]
		public byte PublishingOption { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("End_User")]
		[Unique.Lib.NPoco.Column("End_User")]
		public string EndUser { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Job_Title")]
		[Unique.Lib.NPoco.Column("Job_Title")]
		public string JobTitle { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Order_Number")]
		[Unique.Lib.NPoco.Column("Order_Number")]
		public string OrderNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Purchase_Order_Number")]
		[Unique.Lib.NPoco.Column("Purchase_Order_Number")]
		public string PurchaseOrderNumber { get; set; }
		
		/// <summary>
		/// Nullable, so a row can have no install date; an unset value stays null rather than
		/// DateTime.MinValue.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Cell_Phone_Install_Date")]
		[Unique.Lib.NPoco.Column("Cell_Phone_Install_Date")]
		public DateTime? CellPhoneInstallDate { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Purchase_Tracking_Number")]
		[Unique.Lib.NPoco.Column("Purchase_Tracking_Number")]
		public string PurchaseTrackingNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Tariff")]
		[Unique.Lib.NPoco.Column("Tariff")]
		public string Tariff { get; set; }
		
		/// <summary>
		/// Fifteen free-text columns and five nullable date columns follow. Each maps by attribute,
		/// for example Cell_Misc_1 to CellMisc1.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_1")]
		[Unique.Lib.NPoco.Column("Cell_Misc_1")]
		public string CellMisc1 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_2")]
		[Unique.Lib.NPoco.Column("Cell_Misc_2")]
		public string CellMisc2 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_3")]
		[Unique.Lib.NPoco.Column("Cell_Misc_3")]
		public string CellMisc3 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_4")]
		[Unique.Lib.NPoco.Column("Cell_Misc_4")]
		public string CellMisc4 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_5")]
		[Unique.Lib.NPoco.Column("Cell_Misc_5")]
		public string CellMisc5 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_6")]
		[Unique.Lib.NPoco.Column("Cell_Misc_6")]
		public string CellMisc6 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_7")]
		[Unique.Lib.NPoco.Column("Cell_Misc_7")]
		public string CellMisc7 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_8")]
		[Unique.Lib.NPoco.Column("Cell_Misc_8")]
		public string CellMisc8 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_9")]
		[Unique.Lib.NPoco.Column("Cell_Misc_9")]
		public string CellMisc9 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_10")]
		[Unique.Lib.NPoco.Column("Cell_Misc_10")]
		public string CellMisc10 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_11")]
		[Unique.Lib.NPoco.Column("Cell_Misc_11")]
		public string CellMisc11 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_12")]
		[Unique.Lib.NPoco.Column("Cell_Misc_12")]
		public string CellMisc12 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_13")]
		[Unique.Lib.NPoco.Column("Cell_Misc_13")]
		public string CellMisc13 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_14")]
		[Unique.Lib.NPoco.Column("Cell_Misc_14")]
		public string CellMisc14 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Misc_15")]
		[Unique.Lib.NPoco.Column("Cell_Misc_15")]
		public string CellMisc15 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Date_1")]
		[Unique.Lib.NPoco.Column("Cell_Date_1")]
		public DateTime? CellDate1 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Date_2")]
		[Unique.Lib.NPoco.Column("Cell_Date_2")]
		public DateTime? CellDate2 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Date_3")]
		[Unique.Lib.NPoco.Column("Cell_Date_3")]
		public DateTime? CellDate3 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Date_4")]
		[Unique.Lib.NPoco.Column("Cell_Date_4")]
		public DateTime? CellDate4 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Cell_Date_5")]
		[Unique.Lib.NPoco.Column("Cell_Date_5")]
		public DateTime? CellDate5 { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is a Guid, a nullable value, a
		/// byte, a DateTime or an immutable string, so setting properties on the copy leaves the
		/// original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}	
	}
	
}
