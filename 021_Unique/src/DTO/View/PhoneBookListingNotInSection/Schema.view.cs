/*
 * Maps rows of the PhoneBookListingNotInSection view onto DTOBasic. Each property carries two
 * column attributes: one is read by the Unique.Utilities.DTO reflection layer and one by the NPoco
 * mapper, so both layers resolve the same view column names. Query closes the shared CommonQuery
 * base over DTOBasic, so queries against this view work with DTOBasic instances through inherited
 * code. SchemaDef, in a separate namespace, holds column-name constants for the
 * PhoneBookListingCompact view.
 */
using System;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using DtoColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using PocoColumn = Unique.Lib.NPoco.ColumnAttribute;

namespace Unique.DTO.View.PhoneBookListingNotInSection
{
	/// <summary>
	///  class DTOBasic
	/// </summary>
	[Serializable]
	[TableOrView("PhoneBookListingNotInSection")]
	[TableName("PhoneBookListingNotInSection")]
	[ExplicitColumns]
	public class DTOBasic : CoreBase.DTO.IDTOBase
		,CoreBase.DTO.GUIDField
	{

		#region Additional TableOrViewFields Definition

		/// <summary>
		/// In each attribute pair the two column strings must be identical and must match the view
		/// column exactly. Property names such as TelephoneNumber differ from their columns, so
		/// only the strings decide the mapping. Because the class is marked ExplicitColumns, NPoco
		/// maps only members that carry its own column attribute. GUID is the one Guid in this
		/// class that is not nullable.
		/// </summary>
		[DtoColumn("GUID")]
		[PocoColumn("GUID")]
		public System.Guid GUID
		{
			get;set;
		}
		#endregion Additional TableOrViewFields Definition

		#region TableOrViewFields Definition

		/// <summary>
		/// SiteGUID and the other Guid? keys are nullable, so a listing with no linked site,
		/// section, organization or building holds null rather than Guid.Empty.
		/// </summary>
		[DtoColumn("SiteGUID")]
		[PocoColumn("SiteGUID")]
		public System.Guid? SiteGUID
		{
			get;set;
		}

		[DtoColumn("PhoneBookSectionGUID")]
		[PocoColumn("PhoneBookSectionGUID")]
		public System.Guid? PhoneBookSectionGUID
		{
			get;set;
		}

		[DtoColumn("OrganizationGUID")]
		[PocoColumn("OrganizationGUID")]
		public System.Guid? OrganizationGUID
		{
			get;set;
		}

		/// <summary>
		/// Text columns are plain auto-properties with no length or format checks, so whatever the
		/// view returns, including null or an empty string, is stored as is.
		/// </summary>
		[DtoColumn("Telephone_Number")]
		[PocoColumn("Telephone_Number")]
		public string TelephoneNumber
		{
			get;set;
		}

		[DtoColumn("Job_Title")]
		[PocoColumn("Job_Title")]
		public string JobTitle
		{
			get;set;
		}

		[DtoColumn("Personnel")]
		[PocoColumn("Personnel")]
		public string Personnel
		{
			get;set;
		}

		[DtoColumn("Office_Symbol")]
		[PocoColumn("Office_Symbol")]
		public string OfficeSymbol
		{
			get;set;
		}

		[DtoColumn("BuildingGUID")]
		[PocoColumn("BuildingGUID")]
		public System.Guid? BuildingGUID
		{
			get;set;
		}

		[DtoColumn("Room")]
		[PocoColumn("Room")]
		public string Room
		{
			get;set;
		}

		/// <summary>
		/// SortOrder is a non-nullable int, unlike the Guid? keys. The compact view's constants
		/// below name Listing_Sort_Order and Section_Sort_Order, not this Sort_Order column, so the
		/// two views cannot share a sort column name.
		/// </summary>
		[DtoColumn("Sort_Order")]
		[PocoColumn("Sort_Order")]
		public int SortOrder
		{
			get;set;
		}

		[DtoColumn("Keyword")]
		[PocoColumn("Keyword")]
		public string Keyword
		{
			get;set;
		}

		/// <summary>
		/// These display flags are non-nullable bool values, so each one holds only true or false.
		/// </summary>
		[DtoColumn("Publish_Listing")]
		[PocoColumn("Publish_Listing")]
		public bool PublishListing
		{
			get;set;
		}

		[DtoColumn("Print_Building_Number")]
		[PocoColumn("Print_Building_Number")]
		public bool PrintBuildingNumber
		{
			get;set;
		}

		[DtoColumn("Print_Organization_Code")]
		[PocoColumn("Print_Organization_Code")]
		public bool PrintOrganizationCode
		{
			get;set;
		}

		[DtoColumn("Font_Bold")]
		[PocoColumn("Font_Bold")]
		public bool FontBold
		{
			get;set;
		}

		[DtoColumn("Font_Underline")]
		[PocoColumn("Font_Underline")]
		public bool FontUnderline
		{
			get;set;
		}

		[DtoColumn("Font_Italic")]
		[PocoColumn("Font_Italic")]
		public bool FontItalic
		{
			get;set;
		}

		/// <summary>
		/// The byte type limits IndentLevel, BlankLinesAbove and TrailingDigitCount to 0 through
		/// 255. For example, an indent of 256 cannot be held here.
		/// </summary>
		[DtoColumn("Indent_Level")]
		[PocoColumn("Indent_Level")]
		public byte IndentLevel
		{
			get;set;
		}

		[DtoColumn("Blank_Lines_Above")]
		[PocoColumn("Blank_Lines_Above")]
		public byte BlankLinesAbove
		{
			get;set;
		}

		[DtoColumn("Trailing_Digit_Count")]
		[PocoColumn("Trailing_Digit_Count")]
		public byte TrailingDigitCount
		{
			get;set;
		}

		[DtoColumn("Civilian_Telephone_Number")]
		[PocoColumn("Civilian_Telephone_Number")]
		public string CivilianTelephoneNumber
		{
			get;set;
		}

		[DtoColumn("Contact_Phone_Number")]
		[PocoColumn("Contact_Phone_Number")]
		public string ContactPhoneNumber
		{
			get;set;
		}

		[DtoColumn("DirectoryLineGUID")]
		[PocoColumn("DirectoryLineGUID")]
		public System.Guid? DirectoryLineGUID
		{
			get;set;
		}

		/// <summary>
		/// VersionStamp is the only property without a PocoColumn attribute. NPoco sees it instead
		/// through VersionColumn with type RowVersion, the form NPoco uses for optimistic
		/// concurrency on updates. It is stored as a long, and NotUpdateable marks it as not to be
		/// written back through the DTO layer.
		/// </summary>
		[DtoColumn("VersionStamp")]
		[NotUpdateable]
		[VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
		public long VersionStamp
		{
			get;set;
		}

		[DtoColumn("StandardDirectoryGUID")]
		[PocoColumn("StandardDirectoryGUID")]
		public System.Guid? StandardDirectoryGUID
		{
			get;set;
		}

		[DtoColumn("MultipleListingGUID")]
		[PocoColumn("MultipleListingGUID")]
		public System.Guid? MultipleListingGUID
		{
			get;set;
		}

		[DtoColumn("SubscriberGUID")]
		[PocoColumn("SubscriberGUID")]
		public System.Guid? SubscriberGUID
		{
			get;set;
		}

		/// <summary>
		/// The numbered miscellaneous groups are free-form strings with no typed meaning in this
		/// class: five Phone_Book_Miscellaneous columns, one memo, ten Directory_Misc and twenty
		/// Set_Misc. Adding another means adding both attributes with the exact view column name.
		/// </summary>
		[DtoColumn("Phone_Book_Miscellaneous_1")]
		[PocoColumn("Phone_Book_Miscellaneous_1")]
		public string PhoneBookMiscellaneous1
		{
			get;set;
		}

		[DtoColumn("Phone_Book_Miscellaneous_2")]
		[PocoColumn("Phone_Book_Miscellaneous_2")]
		public string PhoneBookMiscellaneous2
		{
			get;set;
		}

		[DtoColumn("Phone_Book_Miscellaneous_3")]
		[PocoColumn("Phone_Book_Miscellaneous_3")]
		public string PhoneBookMiscellaneous3
		{
			get;set;
		}

		[DtoColumn("Phone_Book_Miscellaneous_4")]
		[PocoColumn("Phone_Book_Miscellaneous_4")]
		public string PhoneBookMiscellaneous4
		{
			get;set;
		}

		[DtoColumn("Phone_Book_Miscellaneous_5")]
		[PocoColumn("Phone_Book_Miscellaneous_5")]
		public string PhoneBookMiscellaneous5
		{
			get;set;
		}

		[DtoColumn("Phone_Book_Memo")]
		[PocoColumn("Phone_Book_Memo")]
		public string PhoneBookMemo
		{
			get;set;
		}

		/// <summary>
		/// Directory_Misc runs from 1 to 10, the same range as the FdDirectoryMisc constants in
		/// SchemaDef.
		/// </summary>
		[DtoColumn("Directory_Misc_1")]
		[PocoColumn("Directory_Misc_1")]
		public string DirectoryMisc1
		{
			get;set;
		}

		[DtoColumn("Directory_Misc_2")]
		[PocoColumn("Directory_Misc_2")]
		public string DirectoryMisc2
		{
			get;set;
		}

		[DtoColumn("Directory_Misc_3")]
		[PocoColumn("Directory_Misc_3")]
		public string DirectoryMisc3
		{
			get;set;
		}

		[DtoColumn("Directory_Misc_4")]
		[PocoColumn("Directory_Misc_4")]
		public string DirectoryMisc4
		{
			get;set;
		}

		[DtoColumn("Directory_Misc_5")]
		[PocoColumn("Directory_Misc_5")]
		public string DirectoryMisc5
		{
			get;set;
		}

		[DtoColumn("Directory_Misc_6")]
		[PocoColumn("Directory_Misc_6")]
		public string DirectoryMisc6
		{
			get;set;
		}

		[DtoColumn("Directory_Misc_7")]
		[PocoColumn("Directory_Misc_7")]
		public string DirectoryMisc7
		{
			get;set;
		}

		[DtoColumn("Directory_Misc_8")]
		[PocoColumn("Directory_Misc_8")]
		public string DirectoryMisc8
		{
			get;set;
		}

		[DtoColumn("Directory_Misc_9")]
		[PocoColumn("Directory_Misc_9")]
		public string DirectoryMisc9
		{
			get;set;
		}

		[DtoColumn("Directory_Misc_10")]
		[PocoColumn("Directory_Misc_10")]
		public string DirectoryMisc10
		{
			get;set;
		}

		/// <summary>
		/// Set_Misc runs from 1 to 20, matching FdSetMisc1 through FdSetMisc20 in SchemaDef. A
		/// column added to one view needs the same name in the other for code that uses both.
		/// </summary>
		[DtoColumn("Set_Misc_1")]
		[PocoColumn("Set_Misc_1")]
		public string SetMisc1
		{
			get;set;
		}

		[DtoColumn("Set_Misc_2")]
		[PocoColumn("Set_Misc_2")]
		public string SetMisc2
		{
			get;set;
		}

		[DtoColumn("Set_Misc_3")]
		[PocoColumn("Set_Misc_3")]
		public string SetMisc3
		{
			get;set;
		}

		[DtoColumn("Set_Misc_4")]
		[PocoColumn("Set_Misc_4")]
		public string SetMisc4
		{
			get;set;
		}

		[DtoColumn("Set_Misc_5")]
		[PocoColumn("Set_Misc_5")]
		public string SetMisc5
		{
			get;set;
		}

		[DtoColumn("Set_Misc_6")]
		[PocoColumn("Set_Misc_6")]
		public string SetMisc6
		{
			get;set;
		}

		[DtoColumn("Set_Misc_7")]
		[PocoColumn("Set_Misc_7")]
		public string SetMisc7
		{
			get;set;
		}

		[DtoColumn("Set_Misc_8")]
		[PocoColumn("Set_Misc_8")]
		public string SetMisc8
		{
			get;set;
		}

		[DtoColumn("Set_Misc_9")]
		[PocoColumn("Set_Misc_9")]
		public string SetMisc9
		{
			get;set;
		}

		[DtoColumn("Set_Misc_10")]
		[PocoColumn("Set_Misc_10")]
		public string SetMisc10
		{
			get;set;
		}

		[DtoColumn("Set_Misc_11")]
		[PocoColumn("Set_Misc_11")]
		public string SetMisc11
		{
			get;set;
		}

		[DtoColumn("Set_Misc_12")]
		[PocoColumn("Set_Misc_12")]
		public string SetMisc12
		{
			get;set;
		}

		[DtoColumn("Set_Misc_13")]
		[PocoColumn("Set_Misc_13")]
		public string SetMisc13
		{
			get;set;
		}

		[DtoColumn("Set_Misc_14")]
		[PocoColumn("Set_Misc_14")]
		public string SetMisc14
		{
			get;set;
		}

		[DtoColumn("Set_Misc_15")]
		[PocoColumn("Set_Misc_15")]
		public string SetMisc15
		{
			get;set;
		}

		[DtoColumn("Set_Misc_16")]
		[PocoColumn("Set_Misc_16")]
		public string SetMisc16
		{
			get;set;
		}

		[DtoColumn("Set_Misc_17")]
		[PocoColumn("Set_Misc_17")]
		public string SetMisc17
		{
			get;set;
		}

		[DtoColumn("Set_Misc_18")]
		[PocoColumn("Set_Misc_18")]
		public string SetMisc18
		{
			get;set;
		}

		[DtoColumn("Set_Misc_19")]
		[PocoColumn("Set_Misc_19")]
		public string SetMisc19
		{
			get;set;
		}

		[DtoColumn("Set_Misc_20")]
		[PocoColumn("Set_Misc_20")]
		public string SetMisc20
		{
			get;set;
		}

		/// <summary>
		/// These are further nullable links, null when the listing has no such record.
		/// </summary>
		[DtoColumn("AS5300PhoneGUID")]
		[PocoColumn("AS5300PhoneGUID")]
		public System.Guid? AS5300PhoneGUID
		{
			get;set;
		}

		[DtoColumn("CiscoButtonGUID")]
		[PocoColumn("CiscoButtonGUID")]
		public System.Guid? CiscoButtonGUID
		{
			get;set;
		}

		/// <summary>
		/// From here the properties hold descriptive text for the keys above, such as organization,
		/// site, building and person names, so one row carries both the ids and their display
		/// values.
		/// </summary>
		[DtoColumn("Organization_Name")]
		[PocoColumn("Organization_Name")]
		public string OrganizationName
		{
			get;set;
		}

		[DtoColumn("Organization_Abbreviation")]
		[PocoColumn("Organization_Abbreviation")]
		public string OrganizationAbbreviation
		{
			get;set;
		}

		[DtoColumn("Site")]
		[PocoColumn("Site")]
		public string Site
		{
			get;set;
		}

		[DtoColumn("Site_Code")]
		[PocoColumn("Site_Code")]
		public string SiteCode
		{
			get;set;
		}

		[DtoColumn("Building_Name")]
		[PocoColumn("Building_Name")]
		public string BuildingName
		{
			get;set;
		}

		[DtoColumn("First_Name")]
		[PocoColumn("First_Name")]
		public string FirstName
		{
			get;set;
		}

		[DtoColumn("Last_Name")]
		[PocoColumn("Last_Name")]
		public string LastName
		{
			get;set;
		}
		#endregion TableOrViewFields Definition

		#region Copy

		/// <summary>
		/// creates a copy (shallow) of this DTO
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone copies every field into a new object of the runtime type and returns
			// object, hence the cast. The copy is shallow, but every property here is a value
			// type, a nullable value type or an immutable string. Setting a property on the copy
			// therefore leaves the original unchanged.
			return (DTOBasic)MemberwiseClone();
		}
		#endregion
	}
}

namespace Unique.DTO.View.PhoneBookListingNotInSection
{
	/// <summary>
	///  class Query
	/// </summary>
	public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	}
}

namespace Unique.DTO.View.PhoneBookListingCompact
{
	/// <summary>
	///  Contains the constants for entire schema
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Constants are compiled into the assemblies that use them, so a changed value takes
		/// effect in those callers only after they are rebuilt. Each Fd constant is the exact view
		/// column name with underscores, not the property-style name.
		/// </summary>
		public const string TableOrViewName = "PhoneBookListingCompact";
		public const string FdGUID = "GUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdPhoneBookSectionGUID = "PhoneBookSectionGUID";
		public const string FdTelephoneNumber = "Telephone_Number";
		public const string FdOrganizationName = "Organization_Name";
		/// <summary>
		/// Organization_Path, Phone_Book_Section_Name, Phone_Book_Section_Code, the two sort-order
		/// names and Frequent_Search_Tag_Title appear only in this compact view's list, not among
		/// the DTOBasic columns above.
		/// </summary>
		public const string FdOrganizationPath = "Organization_Path";
		public const string FdSite = "Site";
		public const string FdBuildingName = "Building_Name";
		public const string FdJobTitle = "Job_Title";
		public const string FdPersonnel = "Personnel";
		public const string FdOfficeSymbol = "Office_Symbol";
		public const string FdRoom = "Room";
		public const string FdKeyword = "Keyword";
		public const string FdPublishListing = "Publish_Listing";
		public const string FdCivilianTelephoneNumber = "Civilian_Telephone_Number";
		public const string FdContactPhoneNumber = "Contact_Phone_Number";
		public const string FdPhoneBookMiscellaneous1 = "Phone_Book_Miscellaneous_1";
		public const string FdPhoneBookMiscellaneous2 = "Phone_Book_Miscellaneous_2";
		public const string FdPhoneBookMiscellaneous3 = "Phone_Book_Miscellaneous_3";
		public const string FdPhoneBookMiscellaneous4 = "Phone_Book_Miscellaneous_4";
		public const string FdPhoneBookMiscellaneous5 = "Phone_Book_Miscellaneous_5";
		public const string FdPhoneBookMemo = "Phone_Book_Memo";
		public const string FdPhoneBookSectionName = "Phone_Book_Section_Name";
		public const string FdPhoneBookSectionCode = "Phone_Book_Section_Code";
		/// <summary>
		/// The compact view splits ordering into a section sort order and a listing sort order,
		/// where DTOBasic has a single Sort_Order.
		/// </summary>
		public const string FdSectionSortOrder = "Section_Sort_Order";
		public const string FdListingSortOrder = "Listing_Sort_Order";
		public const string FdFirstName = "First_Name";
		public const string FdLastName = "Last_Name";
		public const string FdFrequentSearchTagTitle = "Frequent_Search_Tag_Title";
		public const string FdDirectoryMisc1 = "Directory_Misc_1";
		public const string FdDirectoryMisc2 = "Directory_Misc_2";
		public const string FdDirectoryMisc3 = "Directory_Misc_3";
		public const string FdDirectoryMisc4 = "Directory_Misc_4";
		public const string FdDirectoryMisc5 = "Directory_Misc_5";
		public const string FdDirectoryMisc6 = "Directory_Misc_6";
		public const string FdDirectoryMisc7 = "Directory_Misc_7";
		public const string FdDirectoryMisc8 = "Directory_Misc_8";
		public const string FdDirectoryMisc9 = "Directory_Misc_9";
		public const string FdDirectoryMisc10 = "Directory_Misc_10";
		public const string FdSetMisc1 = "Set_Misc_1";
		public const string FdSetMisc2 = "Set_Misc_2";
		public const string FdSetMisc3 = "Set_Misc_3";
		public const string FdSetMisc4 = "Set_Misc_4";
		public const string FdSetMisc5 = "Set_Misc_5";
		public const string FdSetMisc6 = "Set_Misc_6";
		public const string FdSetMisc7 = "Set_Misc_7";
		public const string FdSetMisc8 = "Set_Misc_8";
		public const string FdSetMisc9 = "Set_Misc_9";
		public const string FdSetMisc10 = "Set_Misc_10";
		public const string FdSetMisc11 = "Set_Misc_11";
		public const string FdSetMisc12 = "Set_Misc_12";
		public const string FdSetMisc13 = "Set_Misc_13";
		public const string FdSetMisc14 = "Set_Misc_14";
		public const string FdSetMisc15 = "Set_Misc_15";
		public const string FdSetMisc16 = "Set_Misc_16";
		public const string FdSetMisc17 = "Set_Misc_17";
		public const string FdSetMisc18 = "Set_Misc_18";
		public const string FdSetMisc19 = "Set_Misc_19";
		/// <summary>
		/// The Set_Misc constants end at 20, the same upper bound DTOBasic maps.
		/// </summary>
		public const string FdSetMisc20 = "Set_Misc_20";
	}
}
