using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using System.Data.SqlTypes;

namespace Unique.DTO.View.PhoneBookListingView
{
	#region Schema related code

	#region class SchemaDef
	/// <summary>
	/// Schema Definition
	/// </summary>
	public class SchemaDef
	{
		#region Table name
        /// <summary>
		/// Schema class FieldAttribute constructor args [Tablename]
		/// </summary>
		public const string TableOrViewName = "PhoneBookListingView";

		#endregion
		#region Field attribute constructors
		/// <summary>
		/// Schema class FieldAttribute constructor args [FdGUID]
		/// </summary>
		public const string FdGUID = "GUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSiteGUID]
		/// </summary>
		public const string FdSiteGUID = "SiteGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPhoneBookSectionGUID]
		/// </summary>
		public const string FdPhoneBookSectionGUID = "PhoneBookSectionGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdOrganizationGUID]
		/// </summary>
		public const string FdOrganizationGUID = "OrganizationGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdTelephoneNumber]
		/// </summary>
		public const string FdTelephoneNumber = "Telephone_Number";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdJobTitle]
		/// </summary>
		public const string FdJobTitle = "Job_Title";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPersonnel]
		/// </summary>
		public const string FdPersonnel = "Personnel";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdOfficeSymbol]
		/// </summary>
		public const string FdOfficeSymbol = "Office_Symbol";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdBuildingGUID]
		/// </summary>
		public const string FdBuildingGUID = "BuildingGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdRoom]
		/// </summary>
		public const string FdRoom = "Room";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSortOrder]
		/// </summary>
		public const string FdSortOrder = "Sort_Order";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdKeyword]
		/// </summary>
		public const string FdKeyword = "Keyword";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPublishListing]
		/// </summary>
		public const string FdPublishListing = "Publish_Listing";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPrintBuildingNumber]
		/// </summary>
		public const string FdPrintBuildingNumber = "Print_Building_Number";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPrintOrganizationCode]
		/// </summary>
		public const string FdPrintOrganizationCode = "Print_Organization_Code";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdFontBold]
		/// </summary>
		public const string FdFontBold = "Font_Bold";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdFontUnderline]
		/// </summary>
		public const string FdFontUnderline = "Font_Underline";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdFontItalic]
		/// </summary>
		public const string FdFontItalic = "Font_Italic";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdIndentLevel]
		/// </summary>
		public const string FdIndentLevel = "Indent_Level";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdBlankLinesAbove]
		/// </summary>
		public const string FdBlankLinesAbove = "Blank_Lines_Above";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdTrailingDigitCount]
		/// </summary>
		public const string FdTrailingDigitCount = "Trailing_Digit_Count";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdCivilianTelephoneNumber]
		/// </summary>
		public const string FdCivilianTelephoneNumber = "Civilian_Telephone_Number";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdContactPhoneNumber]
		/// </summary>
		public const string FdContactPhoneNumber = "Contact_Phone_Number";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdDirectoryLineGUID]
		/// </summary>
		public const string FdDirectoryLineGUID = "DirectoryLineGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdVersionStamp]
		/// </summary>
		public const string FdVersionStamp = "VersionStamp";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdStandardDirectoryGUID]
		/// </summary>
		public const string FdStandardDirectoryGUID = "StandardDirectoryGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdMultipleListingGUID]
		/// </summary>
		public const string FdMultipleListingGUID = "MultipleListingGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSubscriberGUID]
		/// </summary>
		public const string FdSubscriberGUID = "SubscriberGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPhoneBookMiscellaneous1]
		/// </summary>
		public const string FdPhoneBookMiscellaneous1 = "Phone_Book_Miscellaneous_1";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPhoneBookMiscellaneous2]
		/// </summary>
		public const string FdPhoneBookMiscellaneous2 = "Phone_Book_Miscellaneous_2";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPhoneBookMiscellaneous3]
		/// </summary>
		public const string FdPhoneBookMiscellaneous3 = "Phone_Book_Miscellaneous_3";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPhoneBookMiscellaneous4]
		/// </summary>
		public const string FdPhoneBookMiscellaneous4 = "Phone_Book_Miscellaneous_4";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPhoneBookMiscellaneous5]
		/// </summary>
		public const string FdPhoneBookMiscellaneous5 = "Phone_Book_Miscellaneous_5";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPhoneBookMemo]
		/// </summary>
		public const string FdPhoneBookMemo = "Phone_Book_Memo";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdDirectoryMisc1]
		/// </summary>
		public const string FdDirectoryMisc1 = "Directory_Misc_1";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdDirectoryMisc2]
		/// </summary>
		public const string FdDirectoryMisc2 = "Directory_Misc_2";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdDirectoryMisc3]
		/// </summary>
		public const string FdDirectoryMisc3 = "Directory_Misc_3";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdDirectoryMisc4]
		/// </summary>
		public const string FdDirectoryMisc4 = "Directory_Misc_4";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdDirectoryMisc5]
		/// </summary>
		public const string FdDirectoryMisc5 = "Directory_Misc_5";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdDirectoryMisc6]
		/// </summary>
		public const string FdDirectoryMisc6 = "Directory_Misc_6";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdDirectoryMisc7]
		/// </summary>
		public const string FdDirectoryMisc7 = "Directory_Misc_7";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdDirectoryMisc8]
		/// </summary>
		public const string FdDirectoryMisc8 = "Directory_Misc_8";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdDirectoryMisc9]
		/// </summary>
		public const string FdDirectoryMisc9 = "Directory_Misc_9";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdDirectoryMisc10]
		/// </summary>
		public const string FdDirectoryMisc10 = "Directory_Misc_10";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc1]
		/// </summary>
		public const string FdSetMisc1 = "Set_Misc_1";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc2]
		/// </summary>
		public const string FdSetMisc2 = "Set_Misc_2";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc3]
		/// </summary>
		public const string FdSetMisc3 = "Set_Misc_3";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc4]
		/// </summary>
		public const string FdSetMisc4 = "Set_Misc_4";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc5]
		/// </summary>
		public const string FdSetMisc5 = "Set_Misc_5";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc6]
		/// </summary>
		public const string FdSetMisc6 = "Set_Misc_6";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc7]
		/// </summary>
		public const string FdSetMisc7 = "Set_Misc_7";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc8]
		/// </summary>
		public const string FdSetMisc8 = "Set_Misc_8";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc9]
		/// </summary>
		public const string FdSetMisc9 = "Set_Misc_9";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc10]
		/// </summary>
		public const string FdSetMisc10 = "Set_Misc_10";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc11]
		/// </summary>
		public const string FdSetMisc11 = "Set_Misc_11";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc12]
		/// </summary>
		public const string FdSetMisc12 = "Set_Misc_12";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc13]
		/// </summary>
		public const string FdSetMisc13 = "Set_Misc_13";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc14]
		/// </summary>
		public const string FdSetMisc14 = "Set_Misc_14";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc15]
		/// </summary>
		public const string FdSetMisc15 = "Set_Misc_15";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc16]
		/// </summary>
		public const string FdSetMisc16 = "Set_Misc_16";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc17]
		/// </summary>
		public const string FdSetMisc17 = "Set_Misc_17";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc18]
		/// </summary>
		public const string FdSetMisc18 = "Set_Misc_18";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc19]
		/// </summary>
		public const string FdSetMisc19 = "Set_Misc_19";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSetMisc20]
		/// </summary>
		public const string FdSetMisc20 = "Set_Misc_20";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdAS5300PhoneGUID]
		/// </summary>
		public const string FdAS5300PhoneGUID = "AS5300PhoneGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdCiscoButtonGUID]
		/// </summary>
		public const string FdCiscoButtonGUID = "CiscoButtonGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPhoneBookSectionCode]
		/// </summary>
		public const string FdPhoneBookSectionCode = "Phone_Book_Section_Code";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPhoneBookSectionName]
		/// </summary>
		public const string FdPhoneBookSectionName = "Phone_Book_Section_Name";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSectionSortOrder]
		/// </summary>
		public const string FdSectionSortOrder = "Section_Sort_Order";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSectionNewPage]
		/// </summary>
		public const string FdSectionNewPage = "Section_New_Page";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdOrganizationName]
		/// </summary>
		public const string FdOrganizationName = "Organization_Name";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdOrganizationPath]
		/// </summary>
		public const string FdOrganizationPath = "Organization_Path";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSite]
		/// </summary>
		public const string FdSite = "Site";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSiteCode]
		/// </summary>
		public const string FdSiteCode = "Site_Code";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdBuildingName]
		/// </summary>
		public const string FdBuildingName = "Building_Name";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdFirstName]
		/// </summary>
		public const string FdFirstName = "First_Name";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdLastName]
		/// </summary>
		public const string FdLastName = "Last_Name";


		#endregion
	}
	#endregion
#pragma warning restore 1591
#endregion
}
