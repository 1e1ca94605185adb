namespace Unique.DTO.View.PhoneBookListingNotInSection
{
	/// <summary>
	/// Represents a source code DataObject
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare view name, with no schema or owner in front. None of the Fn methods
		/// below call this method. Each one repeats the same literal as its own prefix, so renaming
		/// the view means changing this return and every prefix together. Otherwise qualified and
		/// bare names would point at different objects.
		/// </summary>
		public string TableOrViewName()
		{
			// This literal has to match the prefix used in every qualified column name below,
			// character for character.
			return "PhoneBookListingNotInSection";
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			// Each Fn method returns one fixed column name exactly as the view spells it. The
			// method names drop underscores that the column names keep, so always take the
			// spelling from the returned literal, never from the method name.
			string result = "GUID";
			// The default of false gives the bare column name, which is enough when the view is
			// the only source in the statement. Pass true when a join brings in another table or
			// view with the same column name, such as SiteGUID, OrganizationGUID or BuildingGUID.
			// Without the prefix the database cannot tell the columns apart.
			if (includeTableName)
			{
				// With the flag set, this yields "PhoneBookListingNotInSection.GUID", the view
				// name and column name joined by a single dot. No brackets or quotes are added
				// around either part. A caller that needs delimited identifiers has to add them
				// itself.
				result = "PhoneBookListingNotInSection." + result;
			}
			// The result is the same for the same flag on every call, since the method reads no
			// instance state. It never returns null or an empty string.
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
		{
			string result = "SiteGUID";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnPhoneBookSectionGUID(bool includeTableName = false)
		{
			string result = "PhoneBookSectionGUID";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string result = "OrganizationGUID";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnTelephoneNumber(bool includeTableName = false)
		{
			// The method name FnTelephoneNumber maps to the column "Telephone_Number", and with
			// the flag set it maps to "PhoneBookListingNotInSection.Telephone_Number". The view
			// mixes underscored names like this one with run-together names like the GUID columns.
			// Keep each literal exactly as it stands.
			string result = "Telephone_Number";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnJobTitle(bool includeTableName = false)
		{
			string result = "Job_Title";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnPersonnel(bool includeTableName = false)
		{
			string result = "Personnel";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnOfficeSymbol(bool includeTableName = false)
		{
			string result = "Office_Symbol";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnBuildingGUID(bool includeTableName = false)
		{
			string result = "BuildingGUID";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnRoom(bool includeTableName = false)
		{
			string result = "Room";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSortOrder(bool includeTableName = false)
		{
			// This only names the column. Any ordering by it has to be written into the caller's
			// query.
			string result = "Sort_Order";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnKeyword(bool includeTableName = false)
		{
			string result = "Keyword";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnPublishListing(bool includeTableName = false)
		{
			string result = "Publish_Listing";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnPrintBuildingNumber(bool includeTableName = false)
		{
			string result = "Print_Building_Number";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnPrintOrganizationCode(bool includeTableName = false)
		{
			string result = "Print_Organization_Code";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnFontBold(bool includeTableName = false)
		{
			string result = "Font_Bold";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnFontUnderline(bool includeTableName = false)
		{
			string result = "Font_Underline";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnFontItalic(bool includeTableName = false)
		{
			string result = "Font_Italic";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnIndentLevel(bool includeTableName = false)
		{
			string result = "Indent_Level";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnBlankLinesAbove(bool includeTableName = false)
		{
			string result = "Blank_Lines_Above";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnTrailingDigitCount(bool includeTableName = false)
		{
			string result = "Trailing_Digit_Count";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnCivilianTelephoneNumber(bool includeTableName = false)
		{
			// "Civilian_Telephone_Number", "Telephone_Number" and "Contact_Phone_Number" are three
			// separate columns of the view. Swapping one method for another still compiles and
			// still runs, but it reads a different value.
			string result = "Civilian_Telephone_Number";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnContactPhoneNumber(bool includeTableName = false)
		{
			string result = "Contact_Phone_Number";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnDirectoryLineGUID(bool includeTableName = false)
		{
			string result = "DirectoryLineGUID";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnVersionStamp(bool includeTableName = false)
		{
			// This method returns the column name in the same way as the others. Nothing in this
			// class treats it differently.
			string result = "VersionStamp";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnStandardDirectoryGUID(bool includeTableName = false)
		{
			string result = "StandardDirectoryGUID";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnMultipleListingGUID(bool includeTableName = false)
		{
			string result = "MultipleListingGUID";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string result = "SubscriberGUID";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnPhoneBookMiscellaneous1(bool includeTableName = false)
		{
			// The number at the end is part of the column name, not an index. Only
			// "Phone_Book_Miscellaneous_1" to "Phone_Book_Miscellaneous_5" exist here, and no
			// method takes a number. Code that builds these names in a loop must stop at 5 to stay
			// within the columns this class names.
			string result = "Phone_Book_Miscellaneous_1";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnPhoneBookMiscellaneous2(bool includeTableName = false)
		{
			string result = "Phone_Book_Miscellaneous_2";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnPhoneBookMiscellaneous3(bool includeTableName = false)
		{
			string result = "Phone_Book_Miscellaneous_3";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnPhoneBookMiscellaneous4(bool includeTableName = false)
		{
			string result = "Phone_Book_Miscellaneous_4";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnPhoneBookMiscellaneous5(bool includeTableName = false)
		{
			string result = "Phone_Book_Miscellaneous_5";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnPhoneBookMemo(bool includeTableName = false)
		{
			string result = "Phone_Book_Memo";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnDirectoryMisc1(bool includeTableName = false)
		{
			// "Directory_Misc_1" to "Directory_Misc_10" form a separate numbered set from the
			// Phone_Book_Miscellaneous and Set_Misc columns. Their counts differ as well, with ten
			// here against five and twenty.
			string result = "Directory_Misc_1";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnDirectoryMisc2(bool includeTableName = false)
		{
			string result = "Directory_Misc_2";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnDirectoryMisc3(bool includeTableName = false)
		{
			string result = "Directory_Misc_3";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnDirectoryMisc4(bool includeTableName = false)
		{
			string result = "Directory_Misc_4";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnDirectoryMisc5(bool includeTableName = false)
		{
			string result = "Directory_Misc_5";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnDirectoryMisc6(bool includeTableName = false)
		{
			string result = "Directory_Misc_6";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnDirectoryMisc7(bool includeTableName = false)
		{
			string result = "Directory_Misc_7";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnDirectoryMisc8(bool includeTableName = false)
		{
			string result = "Directory_Misc_8";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnDirectoryMisc9(bool includeTableName = false)
		{
			string result = "Directory_Misc_9";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnDirectoryMisc10(bool includeTableName = false)
		{
			string result = "Directory_Misc_10";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc1(bool includeTableName = false)
		{
			// "Set_Misc_1" to "Set_Misc_20" are twenty distinct columns, each with its own method.
			// The prefix spelling "Set_Misc_" differs from "Directory_Misc_", so a name built for
			// one set never matches a column of the other.
			string result = "Set_Misc_1";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc2(bool includeTableName = false)
		{
			string result = "Set_Misc_2";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc3(bool includeTableName = false)
		{
			string result = "Set_Misc_3";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc4(bool includeTableName = false)
		{
			string result = "Set_Misc_4";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc5(bool includeTableName = false)
		{
			string result = "Set_Misc_5";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc6(bool includeTableName = false)
		{
			string result = "Set_Misc_6";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc7(bool includeTableName = false)
		{
			string result = "Set_Misc_7";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc8(bool includeTableName = false)
		{
			string result = "Set_Misc_8";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc9(bool includeTableName = false)
		{
			string result = "Set_Misc_9";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc10(bool includeTableName = false)
		{
			string result = "Set_Misc_10";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc11(bool includeTableName = false)
		{
			string result = "Set_Misc_11";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc12(bool includeTableName = false)
		{
			string result = "Set_Misc_12";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc13(bool includeTableName = false)
		{
			string result = "Set_Misc_13";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc14(bool includeTableName = false)
		{
			string result = "Set_Misc_14";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc15(bool includeTableName = false)
		{
			string result = "Set_Misc_15";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc16(bool includeTableName = false)
		{
			string result = "Set_Misc_16";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc17(bool includeTableName = false)
		{
			string result = "Set_Misc_17";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc18(bool includeTableName = false)
		{
			string result = "Set_Misc_18";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc19(bool includeTableName = false)
		{
			string result = "Set_Misc_19";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSetMisc20(bool includeTableName = false)
		{
			string result = "Set_Misc_20";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnAS5300PhoneGUID(bool includeTableName = false)
		{
			// The column name keeps its digits exactly as written. Only the underscores, which it
			// lacks anyway, differ between method names and column names elsewhere.
			string result = "AS5300PhoneGUID";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnCiscoButtonGUID(bool includeTableName = false)
		{
			string result = "CiscoButtonGUID";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnOrganizationName(bool includeTableName = false)
		{
			// "Organization_Name" and "Organization_Abbreviation" are text columns of the view,
			// distinct from "OrganizationGUID". Use the GUID column for joins and these two for
			// display.
			string result = "Organization_Name";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnOrganizationAbbreviation(bool includeTableName = false)
		{
			string result = "Organization_Abbreviation";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSite(bool includeTableName = false)
		{
			// "Site", "Site_Code" and "SiteGUID" are three different columns. They differ only in
			// suffix and underscore, so check which one a query needs before picking the method.
			string result = "Site";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnSiteCode(bool includeTableName = false)
		{
			string result = "Site_Code";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnBuildingName(bool includeTableName = false)
		{
			// "Building_Name" is separate from "BuildingGUID". The qualified form follows the same
			// "view.column" pattern as every other method.
			string result = "Building_Name";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnFirstName(bool includeTableName = false)
		{
			// "First_Name" and "Last_Name" are separate columns, and no method here returns a
			// combined name. A caller wanting a full name joins the two in its own query.
			string result = "First_Name";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
		/// <summary>
		/// Get Function Name containing optional table name
		/// </summary>
		public string FnLastName(bool includeTableName = false)
		{
			// This is the last column method. Adding a column means adding another method of the
			// same shape, with the same view prefix, so that the flag behaves the same for every
			// column.
			string result = "Last_Name";
			if (includeTableName)
			{
				result = "PhoneBookListingNotInSection." + result;
			}
			return result;
		}
	}
}
