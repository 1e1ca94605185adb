/*
 * Names the DirectoryNumberAvailableBySwitch view and its six columns as strings. SchemaDef holds
 * them as constants, and SchemaName has stateless methods that return the same text. These
 * literals repeat the ones in the DTOBasic Column attributes and must be edited together with
 * them.
 */
namespace Unique.DTO.View.DirNumberAvailableBySwitch
{
	public  class SchemaDef
	{
			/// <summary>
			/// The view name is DirectoryNumberAvailableBySwitch, longer than the namespace's
			/// DirNumberAvailableBySwitch. Being const, it is compiled into each caller, so other
			/// assemblies see a change only once they are rebuilt.
			/// </summary>
			public const string TableOrViewName = "DirectoryNumberAvailableBySwitch";
					public const string  FdGUID = "GUID";
					public const string  FdNumberPlanGUID = "NumberPlanGUID";
					public const string  FdDirectoryNumber = "Directory_Number";
					public const string  FdNumberType = "Number_Type";
					public const string  FdDateLastDeleted = "Date_Last_Deleted";
					public const string  FdSwitchGUID = "SwitchGUID";
		
	}
	
	/// <summary>
	/// Gives the same names through instance methods. Passing true prefixes the view name, so
	/// FnSwitchGUID(true) gives "DirectoryNumberAvailableBySwitch.SwitchGUID". The names are neither
	/// bracketed nor quoted.
	/// </summary>
	public class SchemaName	{
	
			/// <summary>
			/// Returns its own copy of the view name literal, which has to match
			/// SchemaDef.TableOrViewName and each Fn prefix below.
			/// </summary>
			public string TableOrViewName()
			{				
				return "DirectoryNumberAvailableBySwitch";
			}
		//------------------------
		public string FnGUID(bool includeTableName = false )
		{
			// FnGUID() returns GUID and FnGUID(true) returns
			// DirectoryNumberAvailableBySwitch.GUID; the other Fn methods differ only in the
			// column text.
			string result = "GUID";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAvailableBySwitch." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnNumberPlanGUID(bool includeTableName = false )
		{
			string result = "NumberPlanGUID";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAvailableBySwitch." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDirectoryNumber(bool includeTableName = false )
		{
			string result = "Directory_Number";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAvailableBySwitch." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnNumberType(bool includeTableName = false )
		{
			string result = "Number_Type";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAvailableBySwitch." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDateLastDeleted(bool includeTableName = false )
		{
			string result = "Date_Last_Deleted";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAvailableBySwitch." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnSwitchGUID(bool includeTableName = false )
		{
			string result = "SwitchGUID";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAvailableBySwitch." + result;
			}
			
			return result;
		}
		
	}
	
	
}
