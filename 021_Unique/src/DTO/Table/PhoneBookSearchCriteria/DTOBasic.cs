/*
 * Maps one PhoneBookSearchCriteria row to an object: a Guid key, then string, nullable Guid and
 * bool properties. Each property is tied to a column twice, through a DTOReflection Column
 * attribute and an NPoco Column attribute carrying the same name, and a rename must change both.
 * Many column names, such as Telephone_Number, Job_Title and the numbered Misc series, also appear
 * in PhoneBookListing.SchemaDef. Compare checks every property, and Query uses the type as its row
 * type.
 */
using System;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.PhoneBookSearchCriteria {
	/// <summary>
	/// Both attribute sets name the same table, PhoneBookSearchCriteria, and the same key, GUID.
	/// With ExplicitColumns, NPoco maps only properties marked with Column, so a property that
	/// lacks one is neither loaded nor saved.
	/// </summary>
	[Serializable]
	[DTOReflection.TableOrView("PhoneBookSearchCriteria")]
	[TableName("PhoneBookSearchCriteria")]
	[PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		/// <summary>
		/// Primary key, marked for both layers. It is a non-nullable Guid, so a new instance holds
		/// Guid.Empty until a value is assigned.
		/// </summary>
		[DTOReflection.PrimaryKey] [DTOReflection.Column("GUID")]
		[Column("GUID")] public Guid GUID { get; set; }
		/// <summary>
		/// Search_All is declared as a string, so null, an empty string and any text are distinct
		/// values both here and in Compare.
		/// </summary>
		[DTOReflection.Column("Search_All")] [Column("Search_All")] public String SearchAll { get; set; }
		/// <summary>
		/// Nullable Guid filter, in which null is a legal value distinct from Guid.Empty; Compare
		/// treats the two as different.
		/// </summary>
		[DTOReflection.Column("SiteGUID")] [Column("SiteGUID")] public Guid? SiteGUID { get; set; }
		[DTOReflection.Column("PhoneBookSectionGUID")] [Column("PhoneBookSectionGUID")] public Guid? PhoneBookSectionGUID { get; set; }
		/// <summary>
		/// The text and Guid forms of the section and of the organization are separate properties,
		/// so a row can carry either, both or neither.
		/// </summary>
		[DTOReflection.Column("Phone_Book_Section_Text")] [Column("Phone_Book_Section_Text")] public String PhoneBookSectionText { get; set; }
		[DTOReflection.Column("OrganizationGUID")] [Column("OrganizationGUID")] public Guid? OrganizationGUID { get; set; }
		[DTOReflection.Column("Organization_Text")] [Column("Organization_Text")] public String OrganizationText { get; set; }
		[DTOReflection.Column("Telephone_Number")] [Column("Telephone_Number")] public String TelephoneNumber { get; set; }
		[DTOReflection.Column("Personnel")] [Column("Personnel")] public String Personnel { get; set; }
		[DTOReflection.Column("Job_Title")] [Column("Job_Title")] public String JobTitle { get; set; }
		[DTOReflection.Column("Office_Symbol")] [Column("Office_Symbol")] public String OfficeSymbol { get; set; }
		[DTOReflection.Column("BuildingGUID")] [Column("BuildingGUID")] public Guid? BuildingGUID { get; set; }
		[DTOReflection.Column("Room")] [Column("Room")] public String Room { get; set; }
		[DTOReflection.Column("Keyword")] [Column("Keyword")] public String Keyword { get; set; }
		/// <summary>
		/// PublishListing is the only bool property and the only non-nullable one apart from GUID.
		/// A new instance starts at false, so it has no null state the way the nullable Guid
		/// filters do.
		/// </summary>
		[DTOReflection.Column("Publish_Listing")] [Column("Publish_Listing")] public bool PublishListing { get; set; }
		[DTOReflection.Column("Civilian_Telephone_Number")] [Column("Civilian_Telephone_Number")] public String CivilianTelephoneNumber { get; set; }
		[DTOReflection.Column("Contact_Phone_Number")] [Column("Contact_Phone_Number")] public String ContactPhoneNumber { get; set; }
		[DTOReflection.Column("SubscriberGUID")] [Column("SubscriberGUID")] public Guid? SubscriberGUID { get; set; }
		/// <summary>
		/// The five Phone_Book_Miscellaneous columns, the memo, the ten Directory_Misc columns and
		/// the twenty Set_Misc columns are all plain strings. Their names match the Fd constants of
		/// PhoneBookListing.SchemaDef.
		/// </summary>
		[DTOReflection.Column("Phone_Book_Miscellaneous_1")] [Column("Phone_Book_Miscellaneous_1")] public String PhoneBookMiscellaneous1 { get; set; }
		[DTOReflection.Column("Phone_Book_Miscellaneous_2")] [Column("Phone_Book_Miscellaneous_2")] public String PhoneBookMiscellaneous2 { get; set; }
		[DTOReflection.Column("Phone_Book_Miscellaneous_3")] [Column("Phone_Book_Miscellaneous_3")] public String PhoneBookMiscellaneous3 { get; set; }
		[DTOReflection.Column("Phone_Book_Miscellaneous_4")] [Column("Phone_Book_Miscellaneous_4")] public String PhoneBookMiscellaneous4 { get; set; }
		[DTOReflection.Column("Phone_Book_Miscellaneous_5")] [Column("Phone_Book_Miscellaneous_5")] public String PhoneBookMiscellaneous5 { get; set; }
		[DTOReflection.Column("Phone_Book_Memo")] [Column("Phone_Book_Memo")] public String PhoneBookMemo { get; set; }
		[DTOReflection.Column("Directory_Misc_1")] [Column("Directory_Misc_1")] public String DirectoryMisc1 { get; set; }
		[DTOReflection.Column("Directory_Misc_2")] [Column("Directory_Misc_2")] public String DirectoryMisc2 { get; set; }
		[DTOReflection.Column("Directory_Misc_3")] [Column("Directory_Misc_3")] public String DirectoryMisc3 { get; set; }
		[DTOReflection.Column("Directory_Misc_4")] [Column("Directory_Misc_4")] public String DirectoryMisc4 { get; set; }
		[DTOReflection.Column("Directory_Misc_5")] [Column("Directory_Misc_5")] public String DirectoryMisc5 { get; set; }
		[DTOReflection.Column("Directory_Misc_6")] [Column("Directory_Misc_6")] public String DirectoryMisc6 { get; set; }
		[DTOReflection.Column("Directory_Misc_7")] [Column("Directory_Misc_7")] public String DirectoryMisc7 { get; set; }
		[DTOReflection.Column("Directory_Misc_8")] [Column("Directory_Misc_8")] public String DirectoryMisc8 { get; set; }
		[DTOReflection.Column("Directory_Misc_9")] [Column("Directory_Misc_9")] public String DirectoryMisc9 { get; set; }
		[DTOReflection.Column("Directory_Misc_10")] [Column("Directory_Misc_10")] public String DirectoryMisc10 { get; set; }
		[DTOReflection.Column("Set_Misc_1")] [Column("Set_Misc_1")] public String SetMisc1 { get; set; }
		[DTOReflection.Column("Set_Misc_2")] [Column("Set_Misc_2")] public String SetMisc2 { get; set; }
		[DTOReflection.Column("Set_Misc_3")] [Column("Set_Misc_3")] public String SetMisc3 { get; set; }
		[DTOReflection.Column("Set_Misc_4")] [Column("Set_Misc_4")] public String SetMisc4 { get; set; }
		[DTOReflection.Column("Set_Misc_5")] [Column("Set_Misc_5")] public String SetMisc5 { get; set; }
		[DTOReflection.Column("Set_Misc_6")] [Column("Set_Misc_6")] public String SetMisc6 { get; set; }
		[DTOReflection.Column("Set_Misc_7")] [Column("Set_Misc_7")] public String SetMisc7 { get; set; }
		[DTOReflection.Column("Set_Misc_8")] [Column("Set_Misc_8")] public String SetMisc8 { get; set; }
		[DTOReflection.Column("Set_Misc_9")] [Column("Set_Misc_9")] public String SetMisc9 { get; set; }
		[DTOReflection.Column("Set_Misc_10")] [Column("Set_Misc_10")] public String SetMisc10 { get; set; }
		[DTOReflection.Column("Set_Misc_11")] [Column("Set_Misc_11")] public String SetMisc11 { get; set; }
		[DTOReflection.Column("Set_Misc_12")] [Column("Set_Misc_12")] public String SetMisc12 { get; set; }
		[DTOReflection.Column("Set_Misc_13")] [Column("Set_Misc_13")] public String SetMisc13 { get; set; }
		[DTOReflection.Column("Set_Misc_14")] [Column("Set_Misc_14")] public String SetMisc14 { get; set; }
		[DTOReflection.Column("Set_Misc_15")] [Column("Set_Misc_15")] public String SetMisc15 { get; set; }
		[DTOReflection.Column("Set_Misc_16")] [Column("Set_Misc_16")] public String SetMisc16 { get; set; }
		[DTOReflection.Column("Set_Misc_17")] [Column("Set_Misc_17")] public String SetMisc17 { get; set; }
		[DTOReflection.Column("Set_Misc_18")] [Column("Set_Misc_18")] public String SetMisc18 { get; set; }
		[DTOReflection.Column("Set_Misc_19")] [Column("Set_Misc_19")] public String SetMisc19 { get; set; }
		[DTOReflection.Column("Set_Misc_20")] [Column("Set_Misc_20")] public String SetMisc20 { get; set; }
		/// <summary>
		/// Frequent_Search_Tag has no counterpart among the PhoneBookListing constants.
		/// </summary>
		[DTOReflection.Column("Frequent_Search_Tag")] [Column("Frequent_Search_Tag")] public String FrequentSearchTag { get; set; }
		/// <summary>
		/// Shallow copy through MemberwiseClone. Every property is a string, Guid, Guid? or bool,
		/// so the copy shares no mutable state and edits to it leave the original untouched.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}
}
