/*
 * Names the DirectoryLine table and its columns in two forms. SchemaDef keeps each name as a
 * compile-time constant. SchemaName returns each one from an instance method that can prefix the
 * table name for qualified SQL. The two classes hold no state and do not call each other, and each
 * column literal is written separately in both, so a rename or a new column has to be made in both
 * places.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
namespace Unique.DTO.Table.DirectoryLine
{
	/// <summary>
	/// Constant identifiers drop the underscores that their values keep, e.g. FdTroublePriority
	/// holds "Trouble_Priority", so SQL must be built from the value, not from the identifier text.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "DirectoryLine";
		public const string FdGUID = "GUID";
		/// <summary>
		/// Columns ending in GUID, such as NumberPlanListingGUID and SetButtonGUID, have no
		/// underscores, unlike most other columns, so a new constant's value cannot be inferred
		/// from its neighbours' style.
		/// </summary>
		public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
		public const string FdPrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
		public const string FdSetButtonGUID = "SetButtonGUID";
		public const string FdDirLinePropsGUID = "DirLinePropsGUID";
		public const string FdTroublePriority = "Trouble_Priority";
		public const string FdYearlyAuditDate = "Yearly_Audit_Date";
		public const string FdInstallDate = "Install_Date";
		public const string FdPersonnel = "Personnel";
		public const string FdJobDescription = "Job_Description";
		public const string FdOfficeSymbol = "Office_Symbol";
		public const string FdContactPhoneNumber = "Contact_Phone_Number";
		public const string FdKeyWord = "Key_Word";
		public const string FdPublicDisplayName = "Public_Display_Name";
		public const string FdPrivateDisplayName = "Private_Display_Name";
		public const string FdLongDisplayName = "Long_Display_Name";
		public const string FdPublishing = "Publishing";
		public const string FdAltNumber = "Alt_Number";
		/// <summary>
		/// The Directory_Misc columns are numbered 1 to 10 with no leading zero, so a text sort of
		/// these names puts Directory_Misc_10 right after Directory_Misc_1.
		/// </summary>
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
		public const string FdCallAppearanceNumber = "Call_Appearance_Number";
		public const string FdActiveOrSuspended = "Active_Or_Suspended";
	}
	/// <summary>
	/// Each method returns the same literal as its SchemaDef counterpart. The table prefix is
	/// repeated as a literal in every method instead of coming from TableOrViewName(), so renaming
	/// the table means editing each method.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the same text as SchemaDef.TableOrViewName, but through an instance member.
		/// </summary>
		public string TableOrViewName()
		{
			return "DirectoryLine";
		}
		/// <summary>
		/// includeTableName defaults to false, and C# fixes a default argument at each call site
		/// when that site is compiled. FnGUID() gives "GUID", while FnGUID(true) gives
		/// "DirectoryLine.GUID", which SQL needs to tell this GUID apart from another joined
		/// table's GUID.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string ret = "GUID";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnNumberPlanListingGUID(bool includeTableName = false)
		{
			string ret = "NumberPlanListingGUID";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false)
		{
			string ret = "PrimaryDirectoryLineListingGUID";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnSetButtonGUID(bool includeTableName = false)
		{
			string ret = "SetButtonGUID";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnDirLinePropsGUID(bool includeTableName = false)
		{
			string ret = "DirLinePropsGUID";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		/// <summary>
		/// Returns "Trouble_Priority" or "DirectoryLine.Trouble_Priority". The value differs from
		/// the method name by its underscore, so text built from the method name would not match
		/// the column.
		/// </summary>
		public string FnTroublePriority(bool includeTableName = false)
		{
			string ret = "Trouble_Priority";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnYearlyAuditDate(bool includeTableName = false)
		{
			string ret = "Yearly_Audit_Date";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnInstallDate(bool includeTableName = false)
		{
			string ret = "Install_Date";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnPersonnel(bool includeTableName = false)
		{
			string ret = "Personnel";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnJobDescription(bool includeTableName = false)
		{
			string ret = "Job_Description";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnOfficeSymbol(bool includeTableName = false)
		{
			string ret = "Office_Symbol";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnContactPhoneNumber(bool includeTableName = false)
		{
			string ret = "Contact_Phone_Number";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnKeyWord(bool includeTableName = false)
		{
			string ret = "Key_Word";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnPublicDisplayName(bool includeTableName = false)
		{
			string ret = "Public_Display_Name";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnPrivateDisplayName(bool includeTableName = false)
		{
			string ret = "Private_Display_Name";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnLongDisplayName(bool includeTableName = false)
		{
			string ret = "Long_Display_Name";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnPublishing(bool includeTableName = false)
		{
			string ret = "Publishing";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnAltNumber(bool includeTableName = false)
		{
			string ret = "Alt_Number";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnDirectoryMisc1(bool includeTableName = false)
		{
			string ret = "Directory_Misc_1";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnDirectoryMisc2(bool includeTableName = false)
		{
			string ret = "Directory_Misc_2";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnDirectoryMisc3(bool includeTableName = false)
		{
			string ret = "Directory_Misc_3";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnDirectoryMisc4(bool includeTableName = false)
		{
			string ret = "Directory_Misc_4";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnDirectoryMisc5(bool includeTableName = false)
		{
			string ret = "Directory_Misc_5";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnDirectoryMisc6(bool includeTableName = false)
		{
			string ret = "Directory_Misc_6";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnDirectoryMisc7(bool includeTableName = false)
		{
			string ret = "Directory_Misc_7";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnDirectoryMisc8(bool includeTableName = false)
		{
			string ret = "Directory_Misc_8";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnDirectoryMisc9(bool includeTableName = false)
		{
			string ret = "Directory_Misc_9";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		/// <summary>
		/// FnDirectoryMisc10(true) gives "DirectoryLine.Directory_Misc_10". The prefix is joined
		/// with a single dot, and neither part is quoted or bracketed.
		/// </summary>
		public string FnDirectoryMisc10(bool includeTableName = false)
		{
			string ret = "Directory_Misc_10";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		public string FnCallAppearanceNumber(bool includeTableName = false)
		{
			string ret = "Call_Appearance_Number";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
		/// <summary>
		/// This is the last column accessor. A new column needs a method here in the same pattern
		/// and a matching constant in SchemaDef, or the two classes stop listing the same columns.
		/// </summary>
		public string FnActiveOrSuspended(bool includeTableName = false)
		{
			string ret = "Active_Or_Suspended";
			if (includeTableName)
			{
				ret = "DirectoryLine." + ret;
			}
			return ret;
		}
	}
}
