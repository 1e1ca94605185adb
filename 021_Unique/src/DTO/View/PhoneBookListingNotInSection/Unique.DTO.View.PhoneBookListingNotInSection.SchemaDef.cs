/*
 * Holds, as compile-time string constants, the name of the PhoneBookListingNotInSection view and
 * the name of each of its columns, so callers can build queries or look up fields without
 * repeating literals. Because they are const, the strings are copied into each caller when it is
 * compiled, so renaming a column means changing the value here and also rebuilding the callers.
 * The column set overlaps with the one mapped by PhoneBookListingView's DTOBasic. It lacks that
 * class's section code, section name, section sort, section new-page and Organization_Path
 * columns, and it adds Organization_Abbreviation.
 */
using Unique.Utilities.DTO;
namespace Unique.DTO.View.PhoneBookListingNotInSection
{
	public class SchemaDef
	{
		/// <summary>
		/// Name of the view these column constants belong to; it differs from the
		/// PhoneBookListingView name that DTOBasic maps.
		/// </summary>
		public const string TableOrViewName = "PhoneBookListingNotInSection";
		// Field
		public const string FdGUID = "GUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdPhoneBookSectionGUID = "PhoneBookSectionGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		/// <summary>
		/// Constant names drop the underscores that the database column names keep, so
		/// Telephone_Number is reached as FdTelephoneNumber; the constant's value, not its name, is
		/// what must match the view.
		/// </summary>
		public const string FdTelephoneNumber = "Telephone_Number";
		public const string FdJobTitle = "Job_Title";
		public const string FdPersonnel = "Personnel";
		public const string FdOfficeSymbol = "Office_Symbol";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdRoom = "Room";
		public const string FdSortOrder = "Sort_Order";
		public const string FdKeyword = "Keyword";
		public const string FdPublishListing = "Publish_Listing";
		public const string FdPrintBuildingNumber = "Print_Building_Number";
		public const string FdPrintOrganizationCode = "Print_Organization_Code";
		public const string FdFontBold = "Font_Bold";
		public const string FdFontUnderline = "Font_Underline";
		public const string FdFontItalic = "Font_Italic";
		public const string FdIndentLevel = "Indent_Level";
		public const string FdBlankLinesAbove = "Blank_Lines_Above";
		public const string FdTrailingDigitCount = "Trailing_Digit_Count";
		public const string FdCivilianTelephoneNumber = "Civilian_Telephone_Number";
		public const string FdContactPhoneNumber = "Contact_Phone_Number";
		public const string FdDirectoryLineGUID = "DirectoryLineGUID";
		/// <summary>
		/// Names the same column that DTOBasic maps as NPoco's row-version column.
		/// </summary>
		public const string FdVersionStamp = "VersionStamp";
		public const string FdStandardDirectoryGUID = "StandardDirectoryGUID";
		public const string FdMultipleListingGUID = "MultipleListingGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		/// <summary>
		/// The numbered miscellaneous columns run 1 to 5 here, Directory_Misc runs 1 to 10 and
		/// Set_Misc runs 1 to 20, matching the properties DTOBasic declares.
		/// </summary>
		public const string FdPhoneBookMiscellaneous1 = "Phone_Book_Miscellaneous_1";
		public const string FdPhoneBookMiscellaneous2 = "Phone_Book_Miscellaneous_2";
		public const string FdPhoneBookMiscellaneous3 = "Phone_Book_Miscellaneous_3";
		public const string FdPhoneBookMiscellaneous4 = "Phone_Book_Miscellaneous_4";
		public const string FdPhoneBookMiscellaneous5 = "Phone_Book_Miscellaneous_5";
		public const string FdPhoneBookMemo = "Phone_Book_Memo";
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
		public const string FdSetMisc20 = "Set_Misc_20";
		public const string FdAS5300PhoneGUID = "AS5300PhoneGUID";
		public const string FdCiscoButtonGUID = "CiscoButtonGUID";
		/// <summary>
		/// The columns from here to the end carry descriptive text (organization, site, building
		/// and person names) alongside the GUID columns above.
		/// </summary>
		public const string FdOrganizationName = "Organization_Name";
		public const string FdOrganizationAbbreviation = "Organization_Abbreviation";
		public const string FdSite = "Site";
		public const string FdSiteCode = "Site_Code";
		public const string FdBuildingName = "Building_Name";
		public const string FdFirstName = "First_Name";
		public const string FdLastName = "Last_Name";
	}
}
