/*
 * Names the columns of the WorkProjectNoteList view as string constants and hands them out through
 * one accessor method per column. SchemaDef holds the raw view name and one constant per column.
 * SchemaName reads only those constants and, when asked, prefixes a column name with the view name
 * and a dot. No state is kept between calls, so any SchemaName instance returns the same strings
 * and calls may come in any order. Code that needs a column name can reach it through a single
 * member, so a rename is changed in one place.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;

namespace Unique.DTO.View.WorkProjectNoteList
{
	/// <summary>
	/// Every value here is a const, so C# copies it into each compiled caller. Changing a value
	/// therefore means rebuilding every assembly that reads it; otherwise those assemblies keep the
	/// old string.
	/// </summary>
	public class SchemaDef
	{
		// Data fields short names, long versions are prefixed with 'Fd'
		public const string TableOrViewName	= "WorkProjectNoteList";
		/// <summary>
		/// Values are the exact column names and are used verbatim. They are not derived from the
		/// member names: FdGUID holds "GUID" with nothing added or removed.
		/// </summary>
		public const string FdGUID	= "GUID";
		public const string FdGeneralOrderNumber	= "General_Order_Number";
		/// <summary>
		/// The member name drops the column's underscores and casing, so FdNoteDateandTime holds
		/// "Note_Date_and_Time". Search by the column text rather than guessing it from the member
		/// name.
		/// </summary>
		public const string FdNoteDateandTime	= "Note_Date_and_Time";
		public const string FdNoteSubject	= "Note_Subject";
		public const string FdNoteText	= "Note_Text";
		public const string FdNoteAuthorName	= "Note_Author_Name";
		public const string FdGeneralOrderNoteCategory	= "General_Order_Note_Category";
		/// <summary>
		/// "SiteGUID" has no underscore, while most neighbours such as "Building_Name" do. Column
		/// names follow no single rule, so a new entry must copy the view's spelling exactly rather
		/// than apply a pattern.
		/// </summary>
		public const string FdSiteGUID	= "SiteGUID";
		public const string FdSite	= "Site";
		public const string FdDescription	= "Description";
		/// <summary>
		/// The creator is stored across four columns (user name, first name, last name and email
		/// address), each with its own constant and accessor. No constant combines them.
		/// </summary>
		public const string FdCreatedByUserName	= "Created_By_User_Name";
		public const string FdCreatedByFirstName	= "Created_By_First_Name";
		public const string FdCreatedByLastName	= "Created_By_Last_Name";
		public const string FdCreatedByEmailAddress	= "Created_By_Email_Address";
		public const string FdBuildingName	= "Building_Name";
		public const string FdSwitchName	= "Switch_Name";
		public const string FdOrganizationName	= "Organization_Name";
		/// <summary>
		/// Subscriber first and last names are separate columns, distinct from the Created_By names
		/// above and from the single "Contact_Name" column below.
		/// </summary>
		public const string FdSubscriberFirstName	= "Subscriber_First_Name";
		public const string FdSubscriberLastName	= "Subscriber_Last_Name";
		public const string FdAccountNumber	= "Account_Number";
		public const string FdAlternateProjectName	= "Alternate_Project_Name";
		public const string FdContactName	= "Contact_Name";
		public const string FdContactPhone	= "Contact_Phone";
		/// <summary>
		/// "Notes" is a separate column from "Note_Text" above. Both are kept, and each has its own
		/// accessor.
		/// </summary>
		public const string FdNotes	= "Notes";
		public const string FdProjectOpenDate	= "Project_Open_Date";
		public const string FdProjectCloseDate	= "Project_Close_Date";
		public const string FdPackageName	= "Package_Name";
		public const string FdPackageType	= "Package_Type";
		public const string FdPackageAction	= "Package_Action";
		public const string FdComponentName	= "Component_Name";
		/// <summary>
		/// The ten Miscellaneous columns differ only by a trailing number, 1 to 10, placed after an
		/// underscore. For example, FdGeneralOrderMiscellaneous10 holds
		/// "General_Order_Miscellaneous_10".
		/// </summary>
		public const string FdGeneralOrderMiscellaneous1	= "General_Order_Miscellaneous_1";
		public const string FdGeneralOrderMiscellaneous2	= "General_Order_Miscellaneous_2";
		public const string FdGeneralOrderMiscellaneous3	= "General_Order_Miscellaneous_3";
		public const string FdGeneralOrderMiscellaneous4	= "General_Order_Miscellaneous_4";
		public const string FdGeneralOrderMiscellaneous5	= "General_Order_Miscellaneous_5";
		public const string FdGeneralOrderMiscellaneous6	= "General_Order_Miscellaneous_6";
		public const string FdGeneralOrderMiscellaneous7	= "General_Order_Miscellaneous_7";
		public const string FdGeneralOrderMiscellaneous8	= "General_Order_Miscellaneous_8";
		public const string FdGeneralOrderMiscellaneous9	= "General_Order_Miscellaneous_9";
		public const string FdGeneralOrderMiscellaneous10	= "General_Order_Miscellaneous_10";
		/// <summary>
		/// The numbered date columns follow the same pattern, but their numbering stops at 5,
		/// against 10 for the Miscellaneous group.
		/// </summary>
		public const string FdGeneralOrderDate1	= "General_Order_Date_1";
		public const string FdGeneralOrderDate2	= "General_Order_Date_2";
		public const string FdGeneralOrderDate3	= "General_Order_Date_3";
		public const string FdGeneralOrderDate4	= "General_Order_Date_4";
		public const string FdGeneralOrderDate5	= "General_Order_Date_5";




	}

	/// <summary>
	/// Returns the name of fields or table names
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare view name with no schema or delimiter. This is the same text that every
		/// Fn method below uses as its prefix.
		/// </summary>
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		/// <summary>
		/// Each Fn method has this shape: start from the matching SchemaDef constant and, only when
		/// includeTableName is true, prepend the view name and a dot. FnGUID() returns "GUID";
		/// FnGUID(true) returns "WorkProjectNoteList.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string r = SchemaDef.FdGUID;
			// No brackets or quotes are added around either part. With the default false, only the
			// bare column name is returned, which is ambiguous if a query joins another source
			// that has a column of the same name.
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		/// <summary>
		/// Tracing FnGeneralOrderNumber(true): r starts as "General_Order_Number", then becomes
		/// "WorkProjectNoteList." + r, giving "WorkProjectNoteList.General_Order_Number".
		/// </summary>
		public string FnGeneralOrderNumber(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderNumber;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnNoteDateandTime(bool includeTableName = false)
		{
			string r = SchemaDef.FdNoteDateandTime;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnNoteSubject(bool includeTableName = false)
		{
			string r = SchemaDef.FdNoteSubject;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnNoteText(bool includeTableName = false)
		{
			string r = SchemaDef.FdNoteText;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnNoteAuthorName(bool includeTableName = false)
		{
			string r = SchemaDef.FdNoteAuthorName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderNoteCategory(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderNoteCategory;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		/// <summary>
		/// FnSiteGUID and FnSite return different columns, "SiteGUID" and "Site". The names are
		/// close, so check which one a caller needs.
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
		{
			string r = SchemaDef.FdSiteGUID;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnSite(bool includeTableName = false)
		{
			string r = SchemaDef.FdSite;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnDescription(bool includeTableName = false)
		{
			string r = SchemaDef.FdDescription;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnCreatedByUserName(bool includeTableName = false)
		{
			string r = SchemaDef.FdCreatedByUserName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnCreatedByFirstName(bool includeTableName = false)
		{
			string r = SchemaDef.FdCreatedByFirstName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnCreatedByLastName(bool includeTableName = false)
		{
			string r = SchemaDef.FdCreatedByLastName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnCreatedByEmailAddress(bool includeTableName = false)
		{
			string r = SchemaDef.FdCreatedByEmailAddress;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnBuildingName(bool includeTableName = false)
		{
			string r = SchemaDef.FdBuildingName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnSwitchName(bool includeTableName = false)
		{
			string r = SchemaDef.FdSwitchName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnOrganizationName(bool includeTableName = false)
		{
			string r = SchemaDef.FdOrganizationName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnSubscriberFirstName(bool includeTableName = false)
		{
			string r = SchemaDef.FdSubscriberFirstName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnSubscriberLastName(bool includeTableName = false)
		{
			string r = SchemaDef.FdSubscriberLastName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnAccountNumber(bool includeTableName = false)
		{
			string r = SchemaDef.FdAccountNumber;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnAlternateProjectName(bool includeTableName = false)
		{
			string r = SchemaDef.FdAlternateProjectName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnContactName(bool includeTableName = false)
		{
			string r = SchemaDef.FdContactName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnContactPhone(bool includeTableName = false)
		{
			string r = SchemaDef.FdContactPhone;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		/// <summary>
		/// FnNotes returns "Notes", not "Note_Text", which is what FnNoteText returns.
		/// </summary>
		public string FnNotes(bool includeTableName = false)
		{
			string r = SchemaDef.FdNotes;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnProjectOpenDate(bool includeTableName = false)
		{
			string r = SchemaDef.FdProjectOpenDate;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnProjectCloseDate(bool includeTableName = false)
		{
			string r = SchemaDef.FdProjectCloseDate;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnPackageName(bool includeTableName = false)
		{
			string r = SchemaDef.FdPackageName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnPackageType(bool includeTableName = false)
		{
			string r = SchemaDef.FdPackageType;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnPackageAction(bool includeTableName = false)
		{
			string r = SchemaDef.FdPackageAction;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnComponentName(bool includeTableName = false)
		{
			string r = SchemaDef.FdComponentName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		/// <summary>
		/// The numbered accessors are separate methods rather than one method taking an index.
		/// Adding an eleventh Miscellaneous column therefore needs a new constant in SchemaDef and
		/// a matching method here.
		/// </summary>
		public string FnGeneralOrderMiscellaneous1(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderMiscellaneous1;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderMiscellaneous2(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderMiscellaneous2;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderMiscellaneous3(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderMiscellaneous3;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderMiscellaneous4(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderMiscellaneous4;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderMiscellaneous5(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderMiscellaneous5;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderMiscellaneous6(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderMiscellaneous6;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderMiscellaneous7(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderMiscellaneous7;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderMiscellaneous8(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderMiscellaneous8;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderMiscellaneous9(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderMiscellaneous9;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderMiscellaneous10(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderMiscellaneous10;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderDate1(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderDate1;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderDate2(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderDate2;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderDate3(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderDate3;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnGeneralOrderDate4(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderDate4;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		/// <summary>
		/// FnGeneralOrderDate5 is the last accessor. Each column constant in SchemaDef has exactly
		/// one Fn method, so a new column must be added to both classes to keep that pairing.
		/// </summary>
		public string FnGeneralOrderDate5(bool includeTableName = false)
		{
			string r = SchemaDef.FdGeneralOrderDate5;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}

	}
}
