/*
 * Names the OrganizationSearch view and its eleven columns in two independent ways. SchemaDef
 * holds the names as compile-time constants, usable in attributes, switch labels and other
 * constant contexts. SchemaName returns the same names from instance methods that can optionally
 * prefix the view name. Neither class holds state or calls the other, so every name is written
 * twice and both copies must be edited together if the view changes.
 */
using System.Data.SqlTypes;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.OrganizationSearch
{
	/// <summary>
	/// The constant values use the database spelling with underscores, such as Parent_Name and
	/// Level_Number, while the Fd identifiers drop them; SQL text must use the constant's value,
	/// not the C# identifier.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "OrganizationSearch";
		public const string FdGUID = "GUID";
		public const string FdParentGUID = "ParentGUID";
		public const string FdParentName = "Parent_Name";
		public const string FdLevelName = "Level_Name";
		public const string FdCode = "Code";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdAbbreviation = "Abbreviation";
		public const string FdLevelNumber = "Level_Number";
		public const string FdParentLevelNumber = "Parent_Level_Number";
		public const string FdSortPosition = "Sort_Position";
		public const string FdInactive = "Inactive";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "OrganizationSearch";
		}

		/// <summary>
		/// Every Fn method in this class follows the same pattern: FnGUID() returns GUID and
		/// FnGUID(true) returns OrganizationSearch.GUID. The result is plain concatenation with a
		/// dot and no quoting or brackets, so the qualified form suits queries where the same
		/// column name appears in more than one source.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			string field = "GUID";
			if(includeTableName)
			{
				field = "OrganizationSearch."+field;
			}
			return field;
		}
		public string FnParentGUID(bool includeTableName=false)
		{
			string field = "ParentGUID";
			if(includeTableName)
			{
				field = "OrganizationSearch."+field;
			}
			return field;
		}
		public string FnParentName(bool includeTableName=false)
		{
			string field = "Parent_Name";
			if(includeTableName)
			{
				field = "OrganizationSearch."+field;
			}
			return field;
		}
		public string FnLevelName(bool includeTableName=false)
		{
			string field = "Level_Name";
			if(includeTableName)
			{
				field = "OrganizationSearch."+field;
			}
			return field;
		}
		public string FnCode(bool includeTableName=false)
		{
			string field = "Code";
			if(includeTableName)
			{
				field = "OrganizationSearch."+field;
			}
			return field;
		}
		public string FnOrganizationName(bool includeTableName=false)
		{
			string field = "Organization_Name";
			if(includeTableName)
			{
				field = "OrganizationSearch."+field;
			}
			return field;
		}
		public string FnAbbreviation(bool includeTableName=false)
		{
			string field = "Abbreviation";
			if(includeTableName)
			{
				field = "OrganizationSearch."+field;
			}
			return field;
		}
		public string FnLevelNumber(bool includeTableName=false)
		{
			string field = "Level_Number";
			if(includeTableName)
			{
				field = "OrganizationSearch."+field;
			}
			return field;
		}
		public string FnParentLevelNumber(bool includeTableName=false)
		{
			string field = "Parent_Level_Number";
			if(includeTableName)
			{
				field = "OrganizationSearch."+field;
			}
			return field;
		}
		public string FnSortPosition(bool includeTableName=false)
		{
			string field = "Sort_Position";
			if(includeTableName)
			{
				field = "OrganizationSearch."+field;
			}
			return field;
		}
		public string FnInactive(bool includeTableName=false)
		{
			string field = "Inactive";
			if(includeTableName)
			{
				field = "OrganizationSearch."+field;
			}
			return field;
		}
	}
}
