/*
 * Maps rows of the table or view named "WorkProjectNoteList" onto DTOBasic and supplies a typed
 * Query for it. It uses the same pattern as the other DTO classes: each property carries an NPoco
 * Column attribute and a reflection Column attribute, with Copy for detached duplicates. Here the
 * column names are written as string literals inside the attributes rather than taken from a
 * constants class. Each column name therefore appears twice per property and once per class
 * attribute pair, and every copy has to be changed together.
 */
using System;
using System.Data.SqlTypes;
using _root = Unique.CoreBase;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkProjectNoteList
{
	/// <summary>
	/// [ExplicitColumns] limits NPoco to properties that carry its Column attribute. The literal
	/// "WorkProjectNoteList" appears in both TableOrView and TableName, so both must be renamed
	/// together.
	/// </summary>
	[Serializable]
	[TableOrView("WorkProjectNoteList")]
	[TableName("WorkProjectNoteList")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Both attributes repeat the literal "GUID"; if they differ, the NPoco mapper and the
		/// reflection helpers would target different columns for the same property.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public System.Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Number")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Number")]
		public string GeneralOrderNumber { get; set; }

		/// <summary>
		/// Property NoteDateandTime maps to column "Note_Date_and_Time"; the column string, not the
		/// property name, decides the mapping. The value is nullable, so a note without a time is
		/// held as null.
		/// </summary>
		[Unique.Lib.NPoco.Column("Note_Date_and_Time")]
		[Unique.Utilities.DTO.Reflection.Column("Note_Date_and_Time")]
		public System.Nullable<System.DateTime> NoteDateandTime { get; set; }

		[Unique.Lib.NPoco.Column("Note_Subject")]
		[Unique.Utilities.DTO.Reflection.Column("Note_Subject")]
		public string NoteSubject { get; set; }

		[Unique.Lib.NPoco.Column("Note_Text")]
		[Unique.Utilities.DTO.Reflection.Column("Note_Text")]
		public string NoteText { get; set; }

		[Unique.Lib.NPoco.Column("Note_Author_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Note_Author_Name")]
		public string NoteAuthorName { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Note_Category")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Note_Category")]
		public string GeneralOrderNoteCategory { get; set; }

		/// <summary>
		/// SiteGUID is a non-nullable Guid, while most other identifying text fields in this type
		/// are plain strings.
		/// </summary>
		[Unique.Lib.NPoco.Column("SiteGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		public System.Guid SiteGUID { get; set; }

		[Unique.Lib.NPoco.Column("Site")]
		[Unique.Utilities.DTO.Reflection.Column("Site")]
		public string Site { get; set; }

		[Unique.Lib.NPoco.Column("Description")]
		[Unique.Utilities.DTO.Reflection.Column("Description")]
		public string Description { get; set; }

		[Unique.Lib.NPoco.Column("Created_By_User_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Created_By_User_Name")]
		public string CreatedByUserName { get; set; }

		[Unique.Lib.NPoco.Column("Created_By_First_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Created_By_First_Name")]
		public string CreatedByFirstName { get; set; }

		[Unique.Lib.NPoco.Column("Created_By_Last_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Created_By_Last_Name")]
		public string CreatedByLastName { get; set; }

		[Unique.Lib.NPoco.Column("Created_By_Email_Address")]
		[Unique.Utilities.DTO.Reflection.Column("Created_By_Email_Address")]
		public string CreatedByEmailAddress { get; set; }

		[Unique.Lib.NPoco.Column("Building_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Building_Name")]
		public string BuildingName { get; set; }

		[Unique.Lib.NPoco.Column("Switch_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Switch_Name")]
		public string SwitchName { get; set; }

		[Unique.Lib.NPoco.Column("Organization_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
		public string OrganizationName { get; set; }

		[Unique.Lib.NPoco.Column("Subscriber_First_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Subscriber_First_Name")]
		public string SubscriberFirstName { get; set; }

		[Unique.Lib.NPoco.Column("Subscriber_Last_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Subscriber_Last_Name")]
		public string SubscriberLastName { get; set; }

		[Unique.Lib.NPoco.Column("Account_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Account_Number")]
		public string AccountNumber { get; set; }

		[Unique.Lib.NPoco.Column("Alternate_Project_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Alternate_Project_Name")]
		public string AlternateProjectName { get; set; }

		[Unique.Lib.NPoco.Column("Contact_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Contact_Name")]
		public string ContactName { get; set; }

		[Unique.Lib.NPoco.Column("Contact_Phone")]
		[Unique.Utilities.DTO.Reflection.Column("Contact_Phone")]
		public string ContactPhone { get; set; }

		[Unique.Lib.NPoco.Column("Notes")]
		[Unique.Utilities.DTO.Reflection.Column("Notes")]
		public string Notes { get; set; }

		/// <summary>
		/// ProjectOpenDate is a plain DateTime and ProjectCloseDate is nullable, so only the close
		/// date can be absent.
		/// </summary>
		[Unique.Lib.NPoco.Column("Project_Open_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Project_Open_Date")]
		public System.DateTime ProjectOpenDate { get; set; }

		[Unique.Lib.NPoco.Column("Project_Close_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Project_Close_Date")]
		public System.Nullable<System.DateTime> ProjectCloseDate { get; set; }

		[Unique.Lib.NPoco.Column("Package_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Package_Name")]
		public string PackageName { get; set; }

		[Unique.Lib.NPoco.Column("Package_Type")]
		[Unique.Utilities.DTO.Reflection.Column("Package_Type")]
		public string PackageType { get; set; }

		[Unique.Lib.NPoco.Column("Package_Action")]
		[Unique.Utilities.DTO.Reflection.Column("Package_Action")]
		public string PackageAction { get; set; }

		[Unique.Lib.NPoco.Column("Component_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Component_Name")]
		public string ComponentName { get; set; }

		/// <summary>
		/// The ten miscellaneous text columns follow one naming rule: property
		/// GeneralOrderMiscellaneousN maps to column "General_Order_Miscellaneous_N".
		/// </summary>
		[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_1")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_1")]
		public string GeneralOrderMiscellaneous1 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_2")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_2")]
		public string GeneralOrderMiscellaneous2 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_3")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_3")]
		public string GeneralOrderMiscellaneous3 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_4")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_4")]
		public string GeneralOrderMiscellaneous4 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_5")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_5")]
		public string GeneralOrderMiscellaneous5 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_6")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_6")]
		public string GeneralOrderMiscellaneous6 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_7")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_7")]
		public string GeneralOrderMiscellaneous7 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_8")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_8")]
		public string GeneralOrderMiscellaneous8 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_9")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_9")]
		public string GeneralOrderMiscellaneous9 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_10")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_10")]
		public string GeneralOrderMiscellaneous10 { get; set; }

		/// <summary>
		/// The five general order dates are nullable DateTime values mapped the same way, e.g.
		/// GeneralOrderDate1 to "General_Order_Date_1".
		/// </summary>
		[Unique.Lib.NPoco.Column("General_Order_Date_1")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Date_1")]
		public System.Nullable<System.DateTime> GeneralOrderDate1 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Date_2")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Date_2")]
		public System.Nullable<System.DateTime> GeneralOrderDate2 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Date_3")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Date_3")]
		public System.Nullable<System.DateTime> GeneralOrderDate3 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Date_4")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Date_4")]
		public System.Nullable<System.DateTime> GeneralOrderDate4 { get; set; }

		[Unique.Lib.NPoco.Column("General_Order_Date_5")]
		[Unique.Utilities.DTO.Reflection.Column("General_Order_Date_5")]
		public System.Nullable<System.DateTime> GeneralOrderDate5 { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy; since every property is a string, Guid, DateTime
		/// or nullable value type, setting properties on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// Only closes CommonQuery over this namespace's DTOBasic; the constructor passes straight to
	/// the base constructor and adds no behaviour.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
		public Query() : base()
		{}
	}

}
