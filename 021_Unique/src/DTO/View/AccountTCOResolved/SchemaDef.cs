/*
 * Holds the AccountTCOResolved view name and its column names as constants, and SchemaName returns
 * each one, optionally prefixed with the view name. The values must be const because DTOBasic
 * passes them to attributes, and attribute arguments have to be compile-time constants. Several
 * column names differ from the property names, for example AccountNumber reads Account_Number, so
 * SQL has to use these strings rather than the property names.
 */
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AccountTCOResolved
{
    /// <summary>
    /// Represents names of columns in database table.
    /// </summary>
    public class SchemaDef
    {
		public const string TableOrViewName = "AccountTCOResolved";
		public const string FdGUID = "GUID";
		/// <summary>
		/// C# copies const values into each assembly that reads them at compile time, so after
		/// renaming a column here every consuming assembly must be rebuilt.
		/// </summary>
		public const string FdAccountNumber = "Account_Number";
		public const string FdSubscriber = "Subscriber";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdTCOGuid = "TCOGuid";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdSite = "Site";
    }

    /// <summary>
    /// Contains methods that returns table or view name and name of columns in database table.
    /// </summary>
    public class SchemaName
    {
	    /// <summary>
	    /// Returns the same constant that the DTO's TableName attribute uses, so SQL built from it
	    /// names the view the DTO is mapped to.
	    /// </summary>
	    public string TableOrViewName()
	    {
		    return SchemaDef.TableOrViewName;
	    }
		
		/// <summary>
		/// With includeTableName true the result is view.column with no quoting, e.g.
		/// AccountTCOResolved.GUID; the default false gives GUID alone.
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
		/// <summary>
		/// Every Fn method follows this pattern, so FnAccountNumber(true) yields
		/// AccountTCOResolved.Account_Number.
		/// </summary>
		public string FnAccountNumber(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAccountNumber;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnSubscriber(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSubscriber;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSubscriberGUID;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
		public string FnTCOGuid(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTCOGuid;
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
		public string FnSite(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSite;
			if (includeTableName)
			{
				fieldName = $"{SchemaDef.TableOrViewName}.{fieldName}";
			}
			return fieldName;
		}
    }
}
