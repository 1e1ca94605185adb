/*
 * Holds the table and column names as constants, with SchemaName returning each column either bare
 * or prefixed by the table name for query text.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoAuthenticationMode
{
	public class SchemaDef
	{
		public const string TableOrViewName = "CiscoAuthenticationMode";

		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		/// <summary>
		/// The column is Authentication_Mode while the property is AuthenticationMode, so queries
		/// must go through this constant.
		/// </summary>
		public const string FdAuthenticationMode = "Authentication_Mode";

	}
	public class SchemaName
	{
		#region PrivateVar
		#endregion

		#region Method

		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		public string FnGUID(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdGUID;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdSwitchGUID;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnAuthenticationMode(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdAuthenticationMode;
			// FnAuthenticationMode(true) yields the table name, a dot and Authentication_Mode;
			// nothing is quoted.
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}

		#endregion
	}
}
