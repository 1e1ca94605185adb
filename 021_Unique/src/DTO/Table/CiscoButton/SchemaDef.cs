/*
 * Holds the button table and column names as constants, and SchemaName returns each column for
 * query text, bare or prefixed by the table name and a dot.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoButton
{
	public class SchemaDef
	{
		public const string TableOrViewName = "CiscoButton";

		public const string FdGUID = "GUID";
		/// <summary>
		/// Several columns use underscores where the properties do not, such as Button_Number for
		/// ButtonNumber and Line_Registration_Status for LineRegistrationStatus, so queries must
		/// use these constants rather than property names.
		/// </summary>
		public const string FdButtonNumber = "Button_Number";
		public const string FdCiscoPhoneGUID = "CiscoPhoneGUID";
		public const string FdCiscoDirectoryGUID = "CiscoDirectoryGUID";
		public const string FdLineRegistrationStatus = "Line_Registration_Status";
		public const string FdUnassigned = "Unassigned";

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
		public string FnButtonNumber(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdButtonNumber;
			// With includeTableName true, FnButtonNumber returns the table name followed by
			// ".Button_Number"; with false, just Button_Number.
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnCiscoPhoneGUID(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdCiscoPhoneGUID;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnCiscoDirectoryGUID(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdCiscoDirectoryGUID;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnLineRegistrationStatus(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdLineRegistrationStatus;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnUnassigned(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdUnassigned;
			// Every Fn method repeats this pattern: start from the column constant, prefix the
			// table name only on request, and add no quoting.
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}

		#endregion
	}
}
