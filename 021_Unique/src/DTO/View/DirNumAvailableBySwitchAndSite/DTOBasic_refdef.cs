/*
 * Supplies the DirNumAvailableBySwitchAndSite view name and its column names as strings, so
 * queries can name columns without typing literals. SchemaDef holds them as constants, and
 * SchemaName returns the same bare names from instance methods. When asked, SchemaName instead
 * returns the view-qualified form, made by putting the view name and a dot in front. Neither class
 * holds state, so any SchemaName instance gives the same results and calls need no order. Each
 * string must stay equal to the matching Column attribute in DTOBasic, because every place writes
 * the name out separately.
 */
namespace Unique.DTO.View.DirNumAvailableBySwitchAndSite
{
	public  class SchemaDef
	{
			/// <summary>
			/// Being const, these values are copied into each compiled caller, so a changed name
			/// reaches another assembly only after that assembly is rebuilt.
			/// </summary>
			public const string TableOrViewName = "DirNumAvailableBySwitchAndSite";
					public const string  FdGUID = "GUID";
					public const string  FdNumberPlanGUID = "NumberPlanGUID";
					/// <summary>
					/// The C# name drops the underscore that the column keeps, so FdDirectoryNumber
					/// holds Directory_Number and FdNumberType holds Number_Type.
					/// </summary>
					public const string  FdDirectoryNumber = "Directory_Number";
					public const string  FdNumberType = "Number_Type";
					public const string  FdPortNumber = "Port_Number";
					public const string  FdSwitchGUID = "SwitchGUID";
					public const string  FdDirectoryLineGUID = "DirectoryLineGUID";
					public const string  FdOriginatingType = "Originating_Type";
					public const string  FdStatus = "Status";
					public const string  FdSiteGUID = "SiteGUID";
					public const string  FdDateLastDeleted = "Date_Last_Deleted";
					public const string  FdMonthsBeforeReuse = "Months_Before_Reuse";
		
	}
	
	public class SchemaName
	{
	
			/// <summary>
			/// Returns the same text as SchemaDef.TableOrViewName, but from a separate literal, so
			/// both must be edited if the view is renamed.
			/// </summary>
			public string TableOrViewName()
			{				
				return "DirNumAvailableBySwitchAndSite";
			}
		//------------------------
		public string FnGUID(bool includeTableName = false )
		{
			// With the default false the bare name comes back, so FnGUID() gives GUID and
			// FnGUID(true) gives DirNumAvailableBySwitchAndSite.GUID. Every Fn method below
			// follows this pattern with its own column text.
			string result = "GUID";
			
			if(includeTableName)
			{
				result = "DirNumAvailableBySwitchAndSite." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnNumberPlanGUID(bool includeTableName = false )
		{
			string result = "NumberPlanGUID";
			
			if(includeTableName)
			{
				result = "DirNumAvailableBySwitchAndSite." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDirectoryNumber(bool includeTableName = false )
		{
			string result = "Directory_Number";
			
			if(includeTableName)
			{
				result = "DirNumAvailableBySwitchAndSite." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnNumberType(bool includeTableName = false )
		{
			string result = "Number_Type";
			
			if(includeTableName)
			{
				result = "DirNumAvailableBySwitchAndSite." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnPortNumber(bool includeTableName = false )
		{
			string result = "Port_Number";
			
			if(includeTableName)
			{
				result = "DirNumAvailableBySwitchAndSite." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnSwitchGUID(bool includeTableName = false )
		{
			string result = "SwitchGUID";
			
			if(includeTableName)
			{
				result = "DirNumAvailableBySwitchAndSite." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDirectoryLineGUID(bool includeTableName = false )
		{
			string result = "DirectoryLineGUID";
			
			if(includeTableName)
			{
				result = "DirNumAvailableBySwitchAndSite." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnOriginatingType(bool includeTableName = false )
		{
			string result = "Originating_Type";
			
			if(includeTableName)
			{
				result = "DirNumAvailableBySwitchAndSite." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnStatus(bool includeTableName = false )
		{
			string result = "Status";
			
			if(includeTableName)
			{
				result = "DirNumAvailableBySwitchAndSite." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnSiteGUID(bool includeTableName = false )
		{
			string result = "SiteGUID";
			
			if(includeTableName)
			{
				result = "DirNumAvailableBySwitchAndSite." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDateLastDeleted(bool includeTableName = false )
		{
			string result = "Date_Last_Deleted";
			
			if(includeTableName)
			{
				result = "DirNumAvailableBySwitchAndSite." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnMonthsBeforeReuse(bool includeTableName = false )
		{
			string result = "Months_Before_Reuse";
			
			if(includeTableName)
			{
				result = "DirNumAvailableBySwitchAndSite." + result;
			}
			
			return result;
		}
		
	}
	
	
}
