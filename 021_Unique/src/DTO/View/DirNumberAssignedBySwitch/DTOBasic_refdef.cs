/*
 * Gives the DirectoryNumberAssignedBySwitch view name and its seven column names as strings.
 * SchemaDef holds them as constants, and SchemaName returns them from stateless methods that can
 * prefix the view name. The strings copy those in the DTOBasic Column attributes one for one. A
 * change to a column must therefore be made in the attribute pair, the constant and the Fn method
 * together.
 */
namespace Unique.DTO.View.DirNumberAssignedBySwitch
{
	public  class SchemaDef
	{
			/// <summary>
			/// Const values are compiled into the code that reads them, so another assembly sees a
			/// new value only after it is rebuilt.
			/// </summary>
			public const string TableOrViewName = "DirectoryNumberAssignedBySwitch";
					public const string  FdGUID = "GUID";
					public const string  FdNumberPlanGUID = "NumberPlanGUID";
					public const string  FdDirectoryNumber = "Directory_Number";
					public const string  FdNumberType = "Number_Type";
					public const string  FdPortNumber = "Port_Number";
					public const string  FdSwitchGUID = "SwitchGUID";
					public const string  FdDirectoryLineGUID = "DirectoryLineGUID";
		
	}
	
	/// <summary>
	/// Passing true qualifies a name with the view, so FnPortNumber(true) returns
	/// "DirectoryNumberAssignedBySwitch.Port_Number". That form is needed when a joined table has a
	/// column of the same name, such as GUID or SwitchGUID.
	/// </summary>
	public class SchemaName
	{
	
			/// <summary>
			/// Returns its own literal rather than reading SchemaDef.TableOrViewName, so the two
			/// stay equal only if both are edited together.
			/// </summary>
			public string TableOrViewName()
			{				
				return "DirectoryNumberAssignedBySwitch";
			}
		//------------------------
		public string FnGUID(bool includeTableName = false )
		{
			// Without the argument the bare column name is returned, so FnGUID() gives GUID. The
			// qualified form only adds the view name and a dot, with no brackets or quotes.
			string result = "GUID";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAssignedBySwitch." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnNumberPlanGUID(bool includeTableName = false )
		{
			string result = "NumberPlanGUID";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAssignedBySwitch." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDirectoryNumber(bool includeTableName = false )
		{
			string result = "Directory_Number";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAssignedBySwitch." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnNumberType(bool includeTableName = false )
		{
			string result = "Number_Type";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAssignedBySwitch." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnPortNumber(bool includeTableName = false )
		{
			string result = "Port_Number";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAssignedBySwitch." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnSwitchGUID(bool includeTableName = false )
		{
			string result = "SwitchGUID";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAssignedBySwitch." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDirectoryLineGUID(bool includeTableName = false )
		{
			string result = "DirectoryLineGUID";
			
			if(includeTableName)
			{
				result = "DirectoryNumberAssignedBySwitch." + result;
			}
			
			return result;
		}
		
	}
	
	
}
