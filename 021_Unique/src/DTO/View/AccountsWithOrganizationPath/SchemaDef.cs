/*
 * Defines the AccountsWithOrganizationPath view name and its five column names as constants for
 * DTOBasic's attributes. SchemaName hands them out as strings, optionally qualified as view.column
 * for queries that join or need unambiguous names.
 */
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AccountsWithOrganizationPath
{
    /// <summary>
    /// Represents names of columns in database table.
    /// </summary>
    public class SchemaDef
    {
		/// <summary>
		/// The DTO's TableName and TableOrView attributes both read this constant, so renaming the
		/// view here moves both mappings together.
		/// </summary>
		public const string TableOrViewName = "AccountsWithOrganizationPath";
		public const string FdGUID = "GUID";
		public const string FdOrgGUID = "OrgGUID";
		public const string FdAccountNumber = "Account_Number";
		public const string FdOrganizationName = "Organization_Name";
		/// <summary>
		/// The column is Organization_Path; the property that reads it is OrganizationPath, so SQL
		/// must use this spelling.
		/// </summary>
		public const string FdOrganizationPath = "Organization_Path";
    }

    /// <summary>
    /// Contains methods that returns table or view name and name of columns in database table.
    /// </summary>
    public class SchemaName
    {
	    /// <summary>
	    /// Returns the bare view name, without a schema prefix or brackets.
	    /// </summary>
	    public string TableOrViewName()
	    {
		    return SchemaDef.TableOrViewName;
	    }
		
		/// <summary>
		/// FnGUID(true) returns AccountsWithOrganizationPath.GUID; with the default false it
		/// returns GUID, which can be ambiguous in a join that has another GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdGUID;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnOrgGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdOrgGUID;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnAccountNumber(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAccountNumber;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnOrganizationName(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdOrganizationName;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		/// <summary>
		/// Same pattern: FnOrganizationPath(true) gives
		/// AccountsWithOrganizationPath.Organization_Path.
		/// </summary>
		public string FnOrganizationPath(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdOrganizationPath;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
    }
}
