/*
 * Holds the PhoneBookListing table name and one string constant per column, giving callers one
 * place to get the exact database column names instead of typing literals. The class has no
 * instance members or behavior; it is read only through its public const fields. Because C# copies
 * const values into every assembly that references them at compile time, changing a value here
 * takes effect elsewhere only after those assemblies are rebuilt.
 */
namespace Unique.DTO.Table.PhoneBookListing {
	/// <summary>
	/// Each constant name is Fd plus the column name with underscores removed, while the value
	/// keeps the database spelling, for example FdTelephoneNumber holds "Telephone_Number"; a new
	/// column should follow the same pattern.
	/// </summary>
	public class SchemaDef {
		/// <summary>
		/// Bare table or view name with no schema or database qualifier.
		/// </summary>
		public const string TableOrViewName = "PhoneBookListing";
		/// <summary>
		/// Columns ending in GUID are spelled without underscores while the others put underscores
		/// between words, so a value cannot be rebuilt from its constant name alone.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdPhoneBookSectionGUID = "PhoneBookSectionGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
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
		public const string FdVersionStamp = "VersionStamp";
		public const string FdStandardDirectoryGUID = "StandardDirectoryGUID";
		public const string FdMultipleListingGUID = "MultipleListingGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		/// <summary>
		/// The numbered series that follow are five Phone_Book_Miscellaneous columns, ten
		/// Directory_Misc columns and twenty Set_Misc columns. Each one has the same column name as
		/// a property of PhoneBookSearchCriteria.DTOBasic.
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
	}
}
