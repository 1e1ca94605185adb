/*
 * Describes the CellPhoneMenuDetailedView view for data access code. SchemaDef lists the view name
 * and its column names as constants, SchemaName hands those names out either plain or prefixed
 * with the view name, and DTOBasic carries one row as typed properties mapped by column
 * attributes. Query binds the generic CommonQuery to DTOBasic, giving this view a query type of
 * its own. The three naming sources are kept by hand: constants, attribute strings and property
 * names are separate literals, so adding or renaming a column means editing SchemaDef, SchemaName
 * and DTOBasic together. The only state is the property values of each DTOBasic instance.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.CellPhoneMenuDetailedView {
	#region CellPhoneMenuDetailedView
	/// <summary>
	/// The constants match the view's column spelling exactly. There are fifteen Cell_Misc columns
	/// and five Cell_Date columns, each numbered from 1, with no Cell_Misc_0 or Cell_Date_0.
	/// </summary>
	public class SchemaDef {
		/// <summary>
		/// SchemaName uses this constant as its prefix, while the two table attributes on DTOBasic
		/// repeat the same name as a literal.
		/// </summary>
		public const string TableOrViewName = "CellPhoneMenuDetailedView";
		public const string FdGUID = "GUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSite = "Site";
		public const string FdCellPhoneType = "CellPhoneType";
		public const string FdVendor = "Vendor";
		public const string FdServiceProvider = "Service_Provider";
		public const string FdOrganization = "Organization";
		/// <summary>
		/// First name, last name and email are separate columns, and nothing in this file combines
		/// them into one display name.
		/// </summary>
		public const string FdSubscriberFirstName = "Subscriber_First_Name";
		public const string FdSubscriberLastName = "Subscriber_Last_Name";
		public const string FdSubscriberEmail = "Subscriber_Email";
		public const string FdTelephoneNumber = "Telephone_Number";
		public const string FdPublishingOption = "Publishing_Option";
		public const string FdJobTitle = "Job_Title";
		public const string FdOrderNumber = "Order_Number";
		public const string FdPurchaseOrderNumber = "Purchase_Order_Number";
		public const string FdPurchaseTrackingNumber = "Purchase_Tracking_Number";
		public const string FdTariff = "Tariff";
		public const string FdCellMisc1 = "Cell_Misc_1";
		public const string FdCellMisc2 = "Cell_Misc_2";
		public const string FdCellMisc3 = "Cell_Misc_3";
		public const string FdCellMisc4 = "Cell_Misc_4";
		public const string FdCellMisc5 = "Cell_Misc_5";
		public const string FdCellMisc6 = "Cell_Misc_6";
		public const string FdCellMisc7 = "Cell_Misc_7";
		public const string FdCellMisc8 = "Cell_Misc_8";
		public const string FdCellMisc9 = "Cell_Misc_9";
		public const string FdCellMisc10 = "Cell_Misc_10";
		public const string FdCellMisc11 = "Cell_Misc_11";
		public const string FdCellMisc12 = "Cell_Misc_12";
		public const string FdCellMisc13 = "Cell_Misc_13";
		public const string FdCellMisc14 = "Cell_Misc_14";
		public const string FdCellMisc15 = "Cell_Misc_15";
		/// <summary>
		/// DTOBasic maps the Cell_Date columns to nullable DateTime properties and the Cell_Misc
		/// columns to strings.
		/// </summary>
		public const string FdCellDate1 = "Cell_Date_1";
		public const string FdCellDate2 = "Cell_Date_2";
		public const string FdCellDate3 = "Cell_Date_3";
		public const string FdCellDate4 = "Cell_Date_4";
		public const string FdCellDate5 = "Cell_Date_5";
		public const string FdEndUser = "End_User";
	}
	/// <summary>
	/// Each Fn method starts from the matching SchemaDef constant and prepends the view name and a
	/// dot only when includeTableName is true; the default of false returns the bare column name.
	/// For example, FnEndUser() gives "End_User" and FnEndUser(true) gives
	/// "CellPhoneMenuDetailedView.End_User". The class has no fields, so every instance gives the
	/// same results.
	/// </summary>
	public class SchemaName {
		/// <summary>
		/// Returns SchemaDef.TableOrViewName unchanged, with no prefix or quoting.
		/// </summary>
		public string TableOrViewName() {return SchemaDef.TableOrViewName;}
		public string FnGUID(bool includeTableName = false) {
			string fn = SchemaDef.FdGUID;
			// No brackets or quotes are added, and the qualified form always uses the view name
			// itself, never an alias that a query might give it.
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnSiteGUID(bool includeTableName = false) {
			string fn = SchemaDef.FdSiteGUID;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnSite(bool includeTableName = false) {
			string fn = SchemaDef.FdSite;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellPhoneType(bool includeTableName = false) {
			string fn = SchemaDef.FdCellPhoneType;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnVendor(bool includeTableName = false) {
			string fn = SchemaDef.FdVendor;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnServiceProvider(bool includeTableName = false) {
			string fn = SchemaDef.FdServiceProvider;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnOrganization(bool includeTableName = false) {
			string fn = SchemaDef.FdOrganization;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnSubscriberFirstName(bool includeTableName = false) {
			string fn = SchemaDef.FdSubscriberFirstName;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnSubscriberLastName(bool includeTableName = false) {
			string fn = SchemaDef.FdSubscriberLastName;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnSubscriberEmail(bool includeTableName = false) {
			string fn = SchemaDef.FdSubscriberEmail;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnTelephoneNumber(bool includeTableName = false) {
			string fn = SchemaDef.FdTelephoneNumber;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnPublishingOption(bool includeTableName = false) {
			string fn = SchemaDef.FdPublishingOption;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnJobTitle(bool includeTableName = false) {
			string fn = SchemaDef.FdJobTitle;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnOrderNumber(bool includeTableName = false) {
			string fn = SchemaDef.FdOrderNumber;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnPurchaseOrderNumber(bool includeTableName = false) {
			string fn = SchemaDef.FdPurchaseOrderNumber;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnPurchaseTrackingNumber(bool includeTableName = false) {
			string fn = SchemaDef.FdPurchaseTrackingNumber;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnTariff(bool includeTableName = false) {
			string fn = SchemaDef.FdTariff;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc1(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc1;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc2(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc2;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc3(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc3;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc4(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc4;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc5(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc5;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc6(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc6;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc7(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc7;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc8(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc8;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc9(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc9;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc10(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc10;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc11(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc11;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		/// <summary>
		/// Each numbered method reads the constant with its own number, so FnCellMisc12 reads
		/// FdCellMisc12 and returns "Cell_Misc_12". The compiler does not check that the numbers
		/// match, so new members need the same care.
		/// </summary>
		public string FnCellMisc12(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc12;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc13(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc13;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc14(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc14;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellMisc15(bool includeTableName = false) {
			string fn = SchemaDef.FdCellMisc15;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		/// <summary>
		/// FnCellDate1 through FnCellDate5 follow the same rule; for example, FnCellDate3(true)
		/// gives "CellPhoneMenuDetailedView.Cell_Date_3".
		/// </summary>
		public string FnCellDate1(bool includeTableName = false) {
			string fn = SchemaDef.FdCellDate1;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellDate2(bool includeTableName = false) {
			string fn = SchemaDef.FdCellDate2;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellDate3(bool includeTableName = false) {
			string fn = SchemaDef.FdCellDate3;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellDate4(bool includeTableName = false) {
			string fn = SchemaDef.FdCellDate4;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnCellDate5(bool includeTableName = false) {
			string fn = SchemaDef.FdCellDate5;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnEndUser(bool includeTableName = false) {
			string fn = SchemaDef.FdEndUser;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
	}
	/// <summary>
	/// Maps one row of the view. Every property carries both the unqualified Column attribute and
	/// the Lib.NPoco Column attribute with identical names, and TableOrView and Lib.NPoco.TableName
	/// name the same view, so each pair must change together. The attribute strings are literals,
	/// not SchemaDef constants.
	/// </summary>
	[Serializable]
	[TableOrView("CellPhoneMenuDetailedView")]
	[Lib.NPoco.TableName("CellPhoneMenuDetailedView")]
	[Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		/// <summary>
		/// GUID and SiteGUID are non-nullable Guid values, so a new instance holds Guid.Empty in
		/// both until they are assigned.
		/// </summary>
		[Column("GUID")]
		[Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		[Column("SiteGUID")]
		[Lib.NPoco.Column("SiteGUID")]
		public Guid SiteGUID { get; set; }
		[Column("Site")]
		[Lib.NPoco.Column("Site")]
		public string Site { get; set; }
		[Column("CellPhoneType")]
		[Lib.NPoco.Column("CellPhoneType")]
		public string CellPhoneType { get; set; }
		[Column("Vendor")]
		[Lib.NPoco.Column("Vendor")]
		public string Vendor { get; set; }
		[Column("Service_Provider")]
		[Lib.NPoco.Column("Service_Provider")]
		public string ServiceProvider { get; set; }
		[Column("Organization")]
		[Lib.NPoco.Column("Organization")]
		public string Organization { get; set; }
		[Column("Subscriber_First_Name")]
		[Lib.NPoco.Column("Subscriber_First_Name")]
		public string SubscriberFirstName { get; set; }
		[Column("Subscriber_Last_Name")]
		[Lib.NPoco.Column("Subscriber_Last_Name")]
		public string SubscriberLastName { get; set; }
		[Column("Subscriber_Email")]
		[Lib.NPoco.Column("Subscriber_Email")]
		public string SubscriberEmail { get; set; }
		/// <summary>
		/// Telephone_Number is a string, so formatting such as spaces or a leading plus is kept
		/// exactly as assigned.
		/// </summary>
		[Column("Telephone_Number")]
		[Lib.NPoco.Column("Telephone_Number")]
		public string TelephoneNumber { get; set; }
		/// <summary>
		/// A byte, so the value ranges from 0 to 255 and cannot be null. A new instance starts at
		/// 0, unlike the Cell_Date properties, which start as null.
		/// </summary>
		[Column("Publishing_Option")]
		[Lib.NPoco.Column("Publishing_Option")]
		public byte PublishingOption { get; set; }
		[Column("Job_Title")]
		[Lib.NPoco.Column("Job_Title")]
		public string JobTitle { get; set; }
		/// <summary>
		/// The order, purchase order and purchase tracking numbers are strings, so leading zeros
		/// and non-digit characters are kept.
		/// </summary>
		[Column("Order_Number")]
		[Lib.NPoco.Column("Order_Number")]
		public string OrderNumber { get; set; }
		[Column("Purchase_Order_Number")]
		[Lib.NPoco.Column("Purchase_Order_Number")]
		public string PurchaseOrderNumber { get; set; }
		[Column("Purchase_Tracking_Number")]
		[Lib.NPoco.Column("Purchase_Tracking_Number")]
		public string PurchaseTrackingNumber { get; set; }
		/// <summary>
		/// Tariff is text, and nothing in this class parses or validates it as a number.
		/// </summary>
		[Column("Tariff")]
		[Lib.NPoco.Column("Tariff")]
		public string Tariff { get; set; }
		/// <summary>
		/// The Cell_Misc properties are plain strings with no length or content checks in this
		/// class; whatever is assigned is kept as it is.
		/// </summary>
		[Column("Cell_Misc_1")]
		[Lib.NPoco.Column("Cell_Misc_1")]
		public string CellMisc1 { get; set; }
		[Column("Cell_Misc_2")]
		[Lib.NPoco.Column("Cell_Misc_2")]
		public string CellMisc2 { get; set; }
		[Column("Cell_Misc_3")]
		[Lib.NPoco.Column("Cell_Misc_3")]
		public string CellMisc3 { get; set; }
		[Column("Cell_Misc_4")]
		[Lib.NPoco.Column("Cell_Misc_4")]
		public string CellMisc4 { get; set; }
		[Column("Cell_Misc_5")]
		[Lib.NPoco.Column("Cell_Misc_5")]
		public string CellMisc5 { get; set; }
		[Column("Cell_Misc_6")]
		[Lib.NPoco.Column("Cell_Misc_6")]
		public string CellMisc6 { get; set; }
		[Column("Cell_Misc_7")]
		[Lib.NPoco.Column("Cell_Misc_7")]
		public string CellMisc7 { get; set; }
		[Column("Cell_Misc_8")]
		[Lib.NPoco.Column("Cell_Misc_8")]
		public string CellMisc8 { get; set; }
		[Column("Cell_Misc_9")]
		[Lib.NPoco.Column("Cell_Misc_9")]
		public string CellMisc9 { get; set; }
		[Column("Cell_Misc_10")]
		[Lib.NPoco.Column("Cell_Misc_10")]
		public string CellMisc10 { get; set; }
		[Column("Cell_Misc_11")]
		[Lib.NPoco.Column("Cell_Misc_11")]
		public string CellMisc11 { get; set; }
		[Column("Cell_Misc_12")]
		[Lib.NPoco.Column("Cell_Misc_12")]
		public string CellMisc12 { get; set; }
		[Column("Cell_Misc_13")]
		[Lib.NPoco.Column("Cell_Misc_13")]
		public string CellMisc13 { get; set; }
		[Column("Cell_Misc_14")]
		[Lib.NPoco.Column("Cell_Misc_14")]
		public string CellMisc14 { get; set; }
		[Column("Cell_Misc_15")]
		[Lib.NPoco.Column("Cell_Misc_15")]
		public string CellMisc15 { get; set; }
		/// <summary>
		/// The Cell_Date properties are nullable, so each can hold null as well as a date, and a
		/// new instance starts with all five null.
		/// </summary>
		[Column("Cell_Date_1")]
		[Lib.NPoco.Column("Cell_Date_1")]
		public DateTime? CellDate1 { get; set; }
		[Column("Cell_Date_2")]
		[Lib.NPoco.Column("Cell_Date_2")]
		public DateTime? CellDate2 { get; set; }
		[Column("Cell_Date_3")]
		[Lib.NPoco.Column("Cell_Date_3")]
		public DateTime? CellDate3 { get; set; }
		[Column("Cell_Date_4")]
		[Lib.NPoco.Column("Cell_Date_4")]
		public DateTime? CellDate4 { get; set; }
		[Column("Cell_Date_5")]
		[Lib.NPoco.Column("Cell_Date_5")]
		public DateTime? CellDate5 { get; set; }
		/// <summary>
		/// End_User is mapped like the other columns. Adding a column after it means adding a new
		/// SchemaDef constant, a new Fn method and a new attribute pair.
		/// </summary>
		[Column("End_User")]
		[Lib.NPoco.Column("End_User")]
		public string EndUser { get; set; }
		/// <summary>
		/// MemberwiseClone copies each property value into a new instance, and the cast is needed
		/// because it returns object. Since this class holds only value types, nullable value types
		/// and immutable strings, later changes to the copy leave the original untouched.
		/// </summary>
		public DTOBasic Copy() {return (DTOBasic)this.MemberwiseClone();	}
	}
	#endregion CellPhoneMenuDetailedView
	/// <summary>
	/// Declares nothing itself; its only role is to close CommonQuery over this view's DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>{
	}
}
