/*
 * Maps the members of the PhoneBookListingView view to the column-name strings used in it, so
 * callers can build SQL text or read result columns without repeating literals. SchemaName has no
 * fields and keeps no state. Every method builds its answer from string constants alone, so the
 * methods can be called in any order and any instance gives the same results. Each column method
 * takes an optional flag. Left false, it returns the bare column name. Set true, it returns the
 * name prefixed by the view name, for queries that join other sources where a bare name could be
 * ambiguous.
 */
using System.Web;
using System.Data.SqlClient;

namespace Unique.DTO.View.PhoneBookListingView
{
/// <summary>
/// The methods are instance methods, so a caller needs an instance. Since nothing is stored, one
/// shared instance works the same as a new one per call.
/// </summary>
public class SchemaName
{
	
/// <summary>
/// Returns the bare view name. Each column method writes its own prefix as a separate literal
/// ending in a dot instead of calling this method. Renaming the view therefore means changing this
/// string and every prefix below together.
/// </summary>
public string TableOrViewName()
{
	return "PhoneBookListingView";
}

	
/// <summary>
/// Worked case: FnGUID() and FnGUID(false) both give "GUID", while FnGUID(true) gives
/// "PhoneBookListingView.GUID".
/// </summary>
public string FnGUID(bool includeTableName = false)
{
	// The bare name is assigned first and is only ever replaced, not edited. On the false path the
	// literal comes back exactly as written.
	string s = "GUID";
	// Comparing the flag to true works the same as testing the flag directly. Only a true argument
	// adds the prefix; the default of false leaves the name bare.
	if (includeTableName == true)
	{
		// The prefix joins the view name, a dot and the column name with no brackets or quotes.
		// The result is a two-part name spelled exactly as here, and any quoting must be added by
		// the caller.
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSiteGUID(bool includeTableName = false)
{
	string s = "SiteGUID";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// Key columns ending in GUID keep their words run together, while descriptive columns such as
/// "Telephone_Number" use underscores. Both spellings exist side by side in the one view.
/// </summary>
public string FnPhoneBookSectionGUID(bool includeTableName = false)
{
	string s = "PhoneBookSectionGUID";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnOrganizationGUID(bool includeTableName = false)
{
	string s = "OrganizationGUID";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// The column text has underscores between words but the method name does not, so FnTelephoneNumber
/// maps to "Telephone_Number". A column name cannot be worked out from the method name; the literal
/// inside each method is the only source.
/// </summary>
public string FnTelephoneNumber(bool includeTableName = false)
{
	string s = "Telephone_Number";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnJobTitle(bool includeTableName = false)
{
	string s = "Job_Title";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// "Personnel" is a single word, so the method name and column text match. With the flag set it
/// becomes "PhoneBookListingView.Personnel".
/// </summary>
public string FnPersonnel(bool includeTableName = false)
{
	string s = "Personnel";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnOfficeSymbol(bool includeTableName = false)
{
	string s = "Office_Symbol";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnBuildingGUID(bool includeTableName = false)
{
	string s = "BuildingGUID";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnRoom(bool includeTableName = false)
{
	string s = "Room";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// This is the row-level sort column. FnSectionSortOrder returns a separate column,
/// "Section_Sort_Order", so the two must not be swapped when picking the column to sort on.
/// </summary>
public string FnSortOrder(bool includeTableName = false)
{
	string s = "Sort_Order";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnKeyword(bool includeTableName = false)
{
	string s = "Keyword";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnPublishListing(bool includeTableName = false)
{
	string s = "Publish_Listing";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnPrintBuildingNumber(bool includeTableName = false)
{
	string s = "Print_Building_Number";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnPrintOrganizationCode(bool includeTableName = false)
{
	string s = "Print_Organization_Code";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnFontBold(bool includeTableName = false)
{
	string s = "Font_Bold";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnFontUnderline(bool includeTableName = false)
{
	string s = "Font_Underline";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnFontItalic(bool includeTableName = false)
{
	string s = "Font_Italic";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnIndentLevel(bool includeTableName = false)
{
	string s = "Indent_Level";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnBlankLinesAbove(bool includeTableName = false)
{
	string s = "Blank_Lines_Above";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// Returns only the column name "Trailing_Digit_Count". It does not count digits and does not read
/// the count stored in the column.
/// </summary>
public string FnTrailingDigitCount(bool includeTableName = false)
{
	string s = "Trailing_Digit_Count";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnCivilianTelephoneNumber(bool includeTableName = false)
{
	string s = "Civilian_Telephone_Number";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnContactPhoneNumber(bool includeTableName = false)
{
	string s = "Contact_Phone_Number";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnDirectoryLineGUID(bool includeTableName = false)
{
	string s = "DirectoryLineGUID";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// Like the GUID columns, this name has no underscore, so it is returned as "VersionStamp" bare or
/// "PhoneBookListingView.VersionStamp" with the flag.
/// </summary>
public string FnVersionStamp(bool includeTableName = false)
{
	string s = "VersionStamp";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnStandardDirectoryGUID(bool includeTableName = false)
{
	string s = "StandardDirectoryGUID";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnMultipleListingGUID(bool includeTableName = false)
{
	string s = "MultipleListingGUID";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSubscriberGUID(bool includeTableName = false)
{
	string s = "SubscriberGUID";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// First of five numbered miscellaneous columns. The number follows an underscore, so
/// FnPhoneBookMiscellaneous1(true) returns "PhoneBookListingView.Phone_Book_Miscellaneous_1".
/// </summary>
public string FnPhoneBookMiscellaneous1(bool includeTableName = false)
{
	string s = "Phone_Book_Miscellaneous_1";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnPhoneBookMiscellaneous2(bool includeTableName = false)
{
	string s = "Phone_Book_Miscellaneous_2";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnPhoneBookMiscellaneous3(bool includeTableName = false)
{
	string s = "Phone_Book_Miscellaneous_3";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnPhoneBookMiscellaneous4(bool includeTableName = false)
{
	string s = "Phone_Book_Miscellaneous_4";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnPhoneBookMiscellaneous5(bool includeTableName = false)
{
	string s = "Phone_Book_Miscellaneous_5";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnPhoneBookMemo(bool includeTableName = false)
{
	string s = "Phone_Book_Memo";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// Starts ten Directory_Misc columns numbered 1 to 10 with no zero padding. Sorted as text,
/// "Directory_Misc_10" comes before "Directory_Misc_2", so ordering by name does not follow the
/// number.
/// </summary>
public string FnDirectoryMisc1(bool includeTableName = false)
{
	string s = "Directory_Misc_1";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnDirectoryMisc2(bool includeTableName = false)
{
	string s = "Directory_Misc_2";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnDirectoryMisc3(bool includeTableName = false)
{
	string s = "Directory_Misc_3";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnDirectoryMisc4(bool includeTableName = false)
{
	string s = "Directory_Misc_4";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnDirectoryMisc5(bool includeTableName = false)
{
	string s = "Directory_Misc_5";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnDirectoryMisc6(bool includeTableName = false)
{
	string s = "Directory_Misc_6";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnDirectoryMisc7(bool includeTableName = false)
{
	string s = "Directory_Misc_7";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnDirectoryMisc8(bool includeTableName = false)
{
	string s = "Directory_Misc_8";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnDirectoryMisc9(bool includeTableName = false)
{
	string s = "Directory_Misc_9";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// Last of the Directory_Misc series. FnDirectoryMisc10(true) returns
/// "PhoneBookListingView.Directory_Misc_10", the only name in that series with two digits.
/// </summary>
public string FnDirectoryMisc10(bool includeTableName = false)
{
	string s = "Directory_Misc_10";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// The Set_Misc series runs from FnSetMisc1 to FnSetMisc20, one method per column. No method takes
/// an index, so a caller that loops over these columns must call each method by name or build the
/// same strings itself.
/// </summary>
public string FnSetMisc1(bool includeTableName = false)
{
	string s = "Set_Misc_1";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc2(bool includeTableName = false)
{
	string s = "Set_Misc_2";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc3(bool includeTableName = false)
{
	string s = "Set_Misc_3";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc4(bool includeTableName = false)
{
	string s = "Set_Misc_4";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc5(bool includeTableName = false)
{
	string s = "Set_Misc_5";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc6(bool includeTableName = false)
{
	string s = "Set_Misc_6";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc7(bool includeTableName = false)
{
	string s = "Set_Misc_7";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc8(bool includeTableName = false)
{
	string s = "Set_Misc_8";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc9(bool includeTableName = false)
{
	string s = "Set_Misc_9";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc10(bool includeTableName = false)
{
	string s = "Set_Misc_10";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc11(bool includeTableName = false)
{
	string s = "Set_Misc_11";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc12(bool includeTableName = false)
{
	string s = "Set_Misc_12";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc13(bool includeTableName = false)
{
	string s = "Set_Misc_13";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc14(bool includeTableName = false)
{
	string s = "Set_Misc_14";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc15(bool includeTableName = false)
{
	string s = "Set_Misc_15";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc16(bool includeTableName = false)
{
	string s = "Set_Misc_16";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc17(bool includeTableName = false)
{
	string s = "Set_Misc_17";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc18(bool includeTableName = false)
{
	string s = "Set_Misc_18";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSetMisc19(bool includeTableName = false)
{
	string s = "Set_Misc_19";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// Highest-numbered Set_Misc column. Like the others it adds "PhoneBookListingView." in front only
/// when the flag is true.
/// </summary>
public string FnSetMisc20(bool includeTableName = false)
{
	string s = "Set_Misc_20";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// The method name repeats the column text exactly, digits included, with no underscore added
/// between "AS5300" and "Phone".
/// </summary>
public string FnAS5300PhoneGUID(bool includeTableName = false)
{
	string s = "AS5300PhoneGUID";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnCiscoButtonGUID(bool includeTableName = false)
{
	string s = "CiscoButtonGUID";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// From here down come descriptive section, organization, site, building and person columns. They
/// follow the same bare-or-prefixed rule as the key columns above.
/// </summary>
public string FnPhoneBookSectionCode(bool includeTableName = false)
{
	string s = "Phone_Book_Section_Code";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnPhoneBookSectionName(bool includeTableName = false)
{
	string s = "Phone_Book_Section_Name";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// Section-level sort column, separate from the row-level "Sort_Order" returned by FnSortOrder.
/// </summary>
public string FnSectionSortOrder(bool includeTableName = false)
{
	string s = "Section_Sort_Order";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSectionNewPage(bool includeTableName = false)
{
	string s = "Section_New_Page";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnOrganizationName(bool includeTableName = false)
{
	string s = "Organization_Name";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// Returns only the column name "Organization_Path". It does not build or split a path from
/// organization data.
/// </summary>
public string FnOrganizationPath(bool includeTableName = false)
{
	string s = "Organization_Path";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSite(bool includeTableName = false)
{
	string s = "Site";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnSiteCode(bool includeTableName = false)
{
	string s = "Site_Code";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
public string FnBuildingName(bool includeTableName = false)
{
	string s = "Building_Name";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// First and last names are separate columns. Any combined name has to be put together by the
/// caller from this value and FnLastName.
/// </summary>
public string FnFirstName(bool includeTableName = false)
{
	string s = "First_Name";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

	
/// <summary>
/// Last mapping in the class. Adding a column means copying one of these methods, changing the bare
/// literal, and keeping the same prefix text so that the flag behaves like every other method's.
/// </summary>
public string FnLastName(bool includeTableName = false)
{
	string s = "Last_Name";
	if (includeTableName == true)
	{
		s = "PhoneBookListingView." + s;
	}
	return s;
}

}


}
