/*
 * Describes the CellPhoneList view in three ways that must stay in step. SchemaDef holds the view
 * name and column names as constants, and SchemaName turns those constants into plain or
 * view-qualified column names. DTOBasic maps one row onto typed properties through two sets of
 * column attributes. Query closes the generic CommonQuery over DTOBasic, so callers can query this
 * view with its row type. The only state is each DTOBasic instance's own property values, and no
 * call order is required. A column renamed in the view must be changed in the SchemaDef constant
 * and in both attributes on the matching DTOBasic property, because the attribute strings are
 * written out as literals.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.CellPhoneList {
	#region CellPhoneList
	/// <summary>
	/// Each constant is the exact column name as spelled in the view, underscores included, while
	/// the matching DTOBasic property drops them: FdTelephoneNumber is "Telephone_Number" for the
	/// property TelephoneNumber.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "CellPhoneList";
		public const string FdGUID = "GUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSite = "Site";
		public const string FdOrganization = "Organization";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdTelephoneNumber = "Telephone_Number";
		public const string FdSubscriber = "Subscriber";
		public const string FdJobDescription = "Job_Description";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdCellMisc1 = "Cell_Misc_1";
		public const string FdCellMisc2 = "Cell_Misc_2";
		public const string FdCellMisc3 = "Cell_Misc_3";
		public const string FdCellMisc4 = "Cell_Misc_4";
		public const string FdCellMisc5 = "Cell_Misc_5";
		public const string FdAccountNumber = "Account_Number";
		public const string FdBillingStartDate = "Billing_Start_Date";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdResourceManagerGUID = "ResourceManagerGUID";
	}
	/// <summary>
	/// Wraps every SchemaDef constant in an instance method, so callers need an instance. Each Fn
	/// method returns the bare column name, or, when includeTableName is true, prefixes it with the
	/// view name and a dot: FnSiteGUID(true) gives "CellPhoneList.SiteGUID".
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() {return SchemaDef.TableOrViewName;}
		public string FnGUID(bool includeTableName = false) {
			string fn = SchemaDef.FdGUID;
			// The two parts are joined with a plain dot, with no brackets or quotes around either
			// name.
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
		public string FnOrganization(bool includeTableName = false) {
			string fn = SchemaDef.FdOrganization;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnOrganizationGUID(bool includeTableName = false) {
			string fn = SchemaDef.FdOrganizationGUID;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnTelephoneNumber(bool includeTableName = false) {
			string fn = SchemaDef.FdTelephoneNumber;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnSubscriber(bool includeTableName = false) {
			string fn = SchemaDef.FdSubscriber;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnJobDescription(bool includeTableName = false) {
			string fn = SchemaDef.FdJobDescription;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnSubscriberGUID(bool includeTableName = false) {
			string fn = SchemaDef.FdSubscriberGUID;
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
		public string FnAccountNumber(bool includeTableName = false) {
			string fn = SchemaDef.FdAccountNumber;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnBillingStartDate(bool includeTableName = false) {
			string fn = SchemaDef.FdBillingStartDate;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnBillingAccountGUID(bool includeTableName = false) {
			string fn = SchemaDef.FdBillingAccountGUID;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
		public string FnResourceManagerGUID(bool includeTableName = false) {
			string fn = SchemaDef.FdResourceManagerGUID;
			if (includeTableName) { fn = SchemaDef.TableOrViewName + "." + fn; }
			return fn;
		}
	}
	/// <summary>
	/// Maps one row of the view. Each property carries both the unqualified Column attribute and
	/// the Lib.NPoco one with the same column name, so the two mappings must always name the same
	/// column. Serializable lets instances go through .NET serialization.
	/// </summary>
	[Serializable]
	[TableOrView("CellPhoneList")]
	[Lib.NPoco.TableName("CellPhoneList")]
	[Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		[Column("GUID")]
		[Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		/// <summary>
		/// SiteGUID is a non-nullable Guid, so a new instance holds Guid.Empty here until it is
		/// set, unlike the Guid? properties below, which start as null.
		/// </summary>
		[Column("SiteGUID")]
		[Lib.NPoco.Column("SiteGUID")]
		public Guid SiteGUID { get; set; }
		[Column("Site")]
		[Lib.NPoco.Column("Site")]
		public string Site { get; set; }
		[Column("Organization")]
		[Lib.NPoco.Column("Organization")]
		public string Organization { get; set; }
		[Column("OrganizationGUID")]
		[Lib.NPoco.Column("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }
		[Column("Telephone_Number")]
		[Lib.NPoco.Column("Telephone_Number")]
		public string TelephoneNumber { get; set; }
		[Column("Subscriber")]
		[Lib.NPoco.Column("Subscriber")]
		public string Subscriber { get; set; }
		[Column("Job_Description")]
		[Lib.NPoco.Column("Job_Description")]
		public string JobDescription { get; set; }
		[Column("SubscriberGUID")]
		[Lib.NPoco.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }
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
		[Column("Account_Number")]
		[Lib.NPoco.Column("Account_Number")]
		public string AccountNumber { get; set; }
		/// <summary>
		/// Nullable, so the property can hold null as well as a date, and a new instance starts
		/// with null.
		/// </summary>
		[Column("Billing_Start_Date")]
		[Lib.NPoco.Column("Billing_Start_Date")]
		public DateTime? BillingStartDate { get; set; }
		[Column("BillingAccountGUID")]
		[Lib.NPoco.Column("BillingAccountGUID")]
		public Guid? BillingAccountGUID { get; set; }
		[Column("ResourceManagerGUID")]
		[Lib.NPoco.Column("ResourceManagerGUID")]
		public Guid? ResourceManagerGUID { get; set; }
		/// <summary>
		/// MemberwiseClone makes a shallow copy, and the cast is needed because it returns object.
		/// Every property here is a value type, a nullable value type or an immutable string, so
		/// changing a property on the copy never changes the original.
		/// </summary>
		public DTOBasic Copy() {return (DTOBasic)this.MemberwiseClone();	}
	}
	#endregion CellPhoneList
	/// <summary>
	/// Adds no members of its own and only fixes CommonQuery's type argument to this view's
	/// DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>{
	}
}
