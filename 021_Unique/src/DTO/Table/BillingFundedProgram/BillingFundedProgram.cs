/*
 * Holds the BillingFundedProgram table name and its three column names in two forms. SchemaDef has
 * compile-time constants. SchemaName has instance methods that return the bare name or a
 * table-qualified one.
 */
namespace Unique.DTO.Table.BillingFundedProgram
{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;
	
	
	
	public class SchemaDef
	{
		// Table and Field Details
		public const string TableOrViewName = "BillingFundedProgram";
		public const string FdGUID = "GUID";
		public const string FdFundedProgram = "Funded_Program";
		public const string FdMissionFunded = "Mission_Funded";
	}
	
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingFundedProgram";
		}
		
		/// <summary>
		/// With includeTableName true this returns "BillingFundedProgram.GUID", otherwise just
		/// "GUID". The other two column methods follow the same pattern.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = "GUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgram." + fieldName;
			}
			return fieldName;
		}

		public string FnFundedProgram(bool includeTableName = false)
		{
			string fieldName = "Funded_Program";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgram." + fieldName;
			}
			return fieldName;
		}

		public string FnMissionFunded(bool includeTableName = false)
		{
			string fieldName = "Mission_Funded";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgram." + fieldName;
			}
			return fieldName;
		}
	}
}
