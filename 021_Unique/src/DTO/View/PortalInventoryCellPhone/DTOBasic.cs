/*
 * Maps one row of the PortalInventoryCellPhone view, a cell-phone inventory record, onto an object
 * that both the NPoco layer and the project's reflection helpers read through paired Column
 * attributes. Under ExplicitColumns, only attributed properties are mapped. Besides IDTOBase, the
 * class implements GUIDField and has a GUID property mapped to the GUID column. Rows come back
 * through the Query class of this namespace. Copy returns a shallow duplicate whose property
 * changes don't reach the loaded row.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortalInventoryCellPhone
{
	#region ========== class [PortalInventoryCellPhone] ==========
	/// <summary>
	/// The table and view attributes both name PortalInventoryCellPhone and need to agree.
	/// </summary>
	[Serializable]
	[TableOrView("PortalInventoryCellPhone")]
	[TableName("PortalInventoryCellPhone")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{
		#region ========== Fields ==========
		[Unique.Lib.NPoco.Column("GUID")]
		[Utilities.DTO.Reflection.Column("GUID")]
		public Guid GUID { get; set; }
		
		/// <summary>
		/// Telephone_Number is text, so formatting such as dashes or a leading plus is kept as
		/// stored.
		/// </summary>
		[Unique.Lib.NPoco.Column("Telephone_Number")]
		[Utilities.DTO.Reflection.Column("Telephone_Number")]
		public string TelephoneNumber { get; set; }
		
		/// <summary>
		/// SiteGUID and CellPhoneTypeGUID aren't nullable, unlike Vendor, ServiceProvider,
		/// OrganizationGUID and SubscriberGUID, so every instance holds a value for both.
		/// </summary>
		[Unique.Lib.NPoco.Column("SiteGUID")]
		[Utilities.DTO.Reflection.Column("SiteGUID")]
		public Guid SiteGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("CellPhoneTypeGUID")]
		[Utilities.DTO.Reflection.Column("CellPhoneTypeGUID")]
		public Guid CellPhoneTypeGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("Sim_Number")]
		[Utilities.DTO.Reflection.Column("Sim_Number")]
		public string SimNumber { get; set; }
		
		[Unique.Lib.NPoco.Column("PIN_Number")]
		[Utilities.DTO.Reflection.Column("PIN_Number")]
		public string PINNumber { get; set; }
		
		/// <summary>
		/// Despite the name, Vendor holds a nullable Guid, not a vendor name, and ServiceProvider
		/// below does the same.
		/// </summary>
		[Unique.Lib.NPoco.Column("Vendor")]
		[Utilities.DTO.Reflection.Column("Vendor")]
		public Guid? Vendor { get; set; }
		
		[Unique.Lib.NPoco.Column("Service_Provider")]
		[Utilities.DTO.Reflection.Column("Service_Provider")]
		public Guid? ServiceProvider { get; set; }
		
		/// <summary>
		/// A non-nullable byte, so the publishing option is a small integer from 0 to 255 with no
		/// null state.
		/// </summary>
		[Unique.Lib.NPoco.Column("Publishing_Option")]
		[Utilities.DTO.Reflection.Column("Publishing_Option")]
		public byte PublishingOption { get; set; }
		
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		[Utilities.DTO.Reflection.Column("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		[Utilities.DTO.Reflection.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("End_User")]
		[Utilities.DTO.Reflection.Column("End_User")]
		public string EndUser { get; set; }
		
		[Unique.Lib.NPoco.Column("Job_Title")]
		[Utilities.DTO.Reflection.Column("Job_Title")]
		public string JobTitle { get; set; }
		
		/// <summary>
		/// Order_Number, Purchase_Order_Number and Purchase_Tracking_Number are strings, so leading
		/// zeros and letters are kept as written.
		/// </summary>
		[Unique.Lib.NPoco.Column("Order_Number")]
		[Utilities.DTO.Reflection.Column("Order_Number")]
		public string OrderNumber { get; set; }
		
		[Unique.Lib.NPoco.Column("Purchase_Order_Number")]
		[Utilities.DTO.Reflection.Column("Purchase_Order_Number")]
		public string PurchaseOrderNumber { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Phone_Install_Date")]
		[Utilities.DTO.Reflection.Column("Cell_Phone_Install_Date")]
		public DateTime? CellPhoneInstallDate { get; set; }
		
		[Unique.Lib.NPoco.Column("Purchase_Tracking_Number")]
		[Utilities.DTO.Reflection.Column("Purchase_Tracking_Number")]
		public string PurchaseTrackingNumber { get; set; }
		
		[Unique.Lib.NPoco.Column("Tariff")]
		[Utilities.DTO.Reflection.Column("Tariff")]
		public string Tariff { get; set; }
		
		/// <summary>
		/// Cell_Misc_1 to Cell_Misc_15 are fifteen free-text columns whose meaning this code
		/// doesn't fix. Cell_Date_1 to Cell_Date_5 below are nullable date counterparts.
		/// </summary>
		[Unique.Lib.NPoco.Column("Cell_Misc_1")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_1")]
		public string CellMisc1 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_2")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_2")]
		public string CellMisc2 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_3")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_3")]
		public string CellMisc3 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_4")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_4")]
		public string CellMisc4 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_5")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_5")]
		public string CellMisc5 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_6")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_6")]
		public string CellMisc6 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_7")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_7")]
		public string CellMisc7 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_8")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_8")]
		public string CellMisc8 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_9")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_9")]
		public string CellMisc9 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_10")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_10")]
		public string CellMisc10 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_11")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_11")]
		public string CellMisc11 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_12")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_12")]
		public string CellMisc12 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_13")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_13")]
		public string CellMisc13 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_14")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_14")]
		public string CellMisc14 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Misc_15")]
		[Utilities.DTO.Reflection.Column("Cell_Misc_15")]
		public string CellMisc15 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Date_1")]
		[Utilities.DTO.Reflection.Column("Cell_Date_1")]
		public DateTime? CellDate1 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Date_2")]
		[Utilities.DTO.Reflection.Column("Cell_Date_2")]
		public DateTime? CellDate2 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Date_3")]
		[Utilities.DTO.Reflection.Column("Cell_Date_3")]
		public DateTime? CellDate3 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Date_4")]
		[Utilities.DTO.Reflection.Column("Cell_Date_4")]
		public DateTime? CellDate4 { get; set; }
		
		[Unique.Lib.NPoco.Column("Cell_Date_5")]
		[Utilities.DTO.Reflection.Column("Cell_Date_5")]
		public DateTime? CellDate5 { get; set; }
		
		/// <summary>
		/// Billing start and end are both nullable, so a record can have an open-ended billing
		/// range with either end null.
		/// </summary>
		[Unique.Lib.NPoco.Column("Billing_Start_Date")]
		[Utilities.DTO.Reflection.Column("Billing_Start_Date")]
		public DateTime? BillingStartDate { get; set; }
		
		[Unique.Lib.NPoco.Column("Billing_End_Date")]
		[Utilities.DTO.Reflection.Column("Billing_End_Date")]
		public DateTime? BillingEndDate { get; set; }
		
		/// <summary>
		/// CustomerCodeGUID and Customer_Code are mapped separately and both can be null, so one
		/// may be set without the other.
		/// </summary>
		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		[Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
		public Guid? CustomerCodeGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		[Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		public Guid? BillingAccountGUID { get; set; }
		
		[Unique.Lib.NPoco.Column("Customer_Code")]
		[Utilities.DTO.Reflection.Column("Customer_Code")]
		public string CustomerCode { get; set; }
		
		#endregion
		
		#region ========== Methods ==========
		/// <summary>
		/// Shallow copy via MemberwiseClone. Each property is a string, Guid, byte or nullable
		/// value, so setting properties on the copy leaves the original row unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion
	}
	#endregion ========== class [dbo.PortalInventoryCellPhone] End ==========
}
