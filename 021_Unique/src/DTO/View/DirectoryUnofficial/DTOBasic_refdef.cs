/*
 * Lists the DirectoryUnofficial view name and its column names as strings, so query code can name
 * columns without typing literals. SchemaDef holds them as constants, and SchemaName returns them
 * from methods. Each Fd constant has a Fn method with the same suffix that returns the same bare
 * name, and passing true to a Fn method puts DirectoryUnofficial and a dot in front. Neither class
 * keeps state, so calls need no order and any SchemaName instance gives the same answers. The view
 * name is written out again in every Fn method, so renaming the view means editing all of them
 * along with both TableOrViewName members.
 */
namespace Unique.DTO.View.DirectoryUnofficial
{
	public  class SchemaDef
	{
			/// <summary>
			/// Const strings are copied into the code that uses them at compile time, so a caller
			/// in another assembly keeps the old text until it is rebuilt. The constants below are
			/// listed in the same order as the Fn methods in SchemaName.
			/// </summary>
			public const string TableOrViewName = "DirectoryUnofficial";
					public const string  FdGUID = "GUID";
					public const string  FdNumber = "Number";
					/// <summary>
					/// The C# names drop the underscores that the columns keep, so FdLastName holds
					/// Last_Name and FdFirstName holds First_Name. A column name therefore cannot
					/// be got from a constant's name just by removing the Fd prefix.
					/// </summary>
					public const string  FdLastName = "Last_Name";
					public const string  FdFirstName = "First_Name";
					public const string  FdMiddleName = "Middle_Name";
					public const string  FdPublishing = "Publishing";
					public const string  FdAltNumber = "Alt_Number";
					public const string  FdRank = "Rank";
					public const string  FdOrganization = "Organization";
					public const string  FdOrganizationPath = "Organization_Path";
					public const string  FdOrganizationAbbreviation = "Organization_Abbreviation";
					public const string  FdOrganizationDescription = "Organization_Description";
					public const string  FdClassOfService = "Class_Of_Service";
					public const string  FdClassOfServiceName = "Class_Of_Service_Name";
					public const string  FdClassOfRestriction = "Class_Of_Restriction";
					public const string  FdClassOfRestrictionName = "Class_Of_Restriction_Name";
					public const string  FdPersonnel = "Personnel";
					public const string  FdJobDescription = "Job_Description";
					public const string  FdAccountNumber = "Account_Number";
					public const string  FdAccountStatus = "Account_Status";
					public const string  FdOfficeSymbol = "Office_Symbol";
					public const string  FdSiteGUID = "SiteGUID";
					public const string  FdSite = "Site";
					public const string  FdBuilding = "Building";
					public const string  FdBuildingGUID = "BuildingGUID";
					public const string  FdBuildingDescription = "Building_Description";
					public const string  FdFloor = "Floor";
					public const string  FdRoom = "Room";
					/// <summary>
					/// The numbered columns start at 1: Set_Misc runs from 1 to 4 and
					/// Directory_Misc from 1 to 5, with a constant for each number and none beyond.
					/// </summary>
					public const string  FdSetMisc1 = "Set_Misc_1";
					public const string  FdSetMisc2 = "Set_Misc_2";
					public const string  FdSetMisc3 = "Set_Misc_3";
					public const string  FdSetMisc4 = "Set_Misc_4";
					public const string  FdDirectoryMisc1 = "Directory_Misc_1";
					public const string  FdDirectoryMisc2 = "Directory_Misc_2";
					public const string  FdDirectoryMisc3 = "Directory_Misc_3";
					public const string  FdDirectoryMisc4 = "Directory_Misc_4";
					public const string  FdDirectoryMisc5 = "Directory_Misc_5";
					public const string  FdInstallDate = "Install_Date";
					public const string  FdSwitchGUID = "SwitchGUID";
					public const string  FdDirectoryLineGUID = "DirectoryLineGUID";
					/// <summary>
					/// The GUID names and the three Is names carry no underscores, so for these the
					/// C# suffix and the column text are the same.
					/// </summary>
					public const string  FdIsMultiLineHuntMember = "IsMultiLineHuntMember";
					public const string  FdIsMultiLineHuntPrimary = "IsMultiLineHuntPrimary";
					public const string  FdIsSpeedDialGroup = "IsSpeedDialGroup";
					public const string  FdOfficial = "Official";
		
	}
	
	public class SchemaName
	{
	
			/// <summary>
			/// Returns the same text as SchemaDef.TableOrViewName from a separate literal, and each
			/// Fn method below also carries its own copy as a prefix.
			/// </summary>
			public string TableOrViewName()
			{				
				return "DirectoryUnofficial";
			}
		//------------------------
		public string FnGUID(bool includeTableName = false )
		{
			// Sets the pattern that every Fn method follows: start with the bare column name and,
			// only when includeTableName is true, put DirectoryUnofficial and a dot in front. So
			// FnGUID() gives GUID and FnGUID(true) gives DirectoryUnofficial.GUID. No brackets or
			// quotes are ever added.
			string result = "GUID";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnNumber(bool includeTableName = false )
		{
			// Number and Alt_Number are separate columns; FnNumber(true) gives
			// DirectoryUnofficial.Number and FnAltNumber(true) gives
			// DirectoryUnofficial.Alt_Number.
			string result = "Number";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnLastName(bool includeTableName = false )
		{
			// The name columns keep their underscore in the returned text, so FnLastName() gives
			// Last_Name, not LastName.
			string result = "Last_Name";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnFirstName(bool includeTableName = false )
		{
			string result = "First_Name";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnMiddleName(bool includeTableName = false )
		{
			string result = "Middle_Name";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnPublishing(bool includeTableName = false )
		{
			string result = "Publishing";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnAltNumber(bool includeTableName = false )
		{
			string result = "Alt_Number";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnRank(bool includeTableName = false )
		{
			// FnRank() returns the bare word Rank; if the SQL dialect in use needs such a name
			// quoted, the caller has to add the quotes.
			string result = "Rank";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnOrganization(bool includeTableName = false )
		{
			// Organization and the three Organization_ columns after it are distinct names, so
			// FnOrganizationPath(true) gives DirectoryUnofficial.Organization_Path and never the
			// plain Organization column.
			string result = "Organization";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnOrganizationPath(bool includeTableName = false )
		{
			string result = "Organization_Path";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnOrganizationAbbreviation(bool includeTableName = false )
		{
			string result = "Organization_Abbreviation";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnOrganizationDescription(bool includeTableName = false )
		{
			string result = "Organization_Description";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnClassOfService(bool includeTableName = false )
		{
			// Class_Of_Service and Class_Of_Service_Name are two separate columns, as are the two
			// Class_Of_Restriction ones below. The Name method must be chosen when the _Name
			// column is meant.
			string result = "Class_Of_Service";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnClassOfServiceName(bool includeTableName = false )
		{
			string result = "Class_Of_Service_Name";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnClassOfRestriction(bool includeTableName = false )
		{
			string result = "Class_Of_Restriction";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnClassOfRestrictionName(bool includeTableName = false )
		{
			string result = "Class_Of_Restriction_Name";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnPersonnel(bool includeTableName = false )
		{
			string result = "Personnel";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnJobDescription(bool includeTableName = false )
		{
			string result = "Job_Description";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnAccountNumber(bool includeTableName = false )
		{
			string result = "Account_Number";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnAccountStatus(bool includeTableName = false )
		{
			string result = "Account_Status";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnOfficeSymbol(bool includeTableName = false )
		{
			string result = "Office_Symbol";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnSiteGUID(bool includeTableName = false )
		{
			// SiteGUID and Site are separate columns, as are BuildingGUID and Building below.
			// SiteGUID also appears in the DirNumAvailableBySwitchAndSite view, so when both are
			// in one query the qualified DirectoryUnofficial.SiteGUID keeps the reference
			// unambiguous.
			string result = "SiteGUID";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnSite(bool includeTableName = false )
		{
			string result = "Site";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnBuilding(bool includeTableName = false )
		{
			string result = "Building";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnBuildingGUID(bool includeTableName = false )
		{
			string result = "BuildingGUID";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnBuildingDescription(bool includeTableName = false )
		{
			string result = "Building_Description";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnFloor(bool includeTableName = false )
		{
			string result = "Floor";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnRoom(bool includeTableName = false )
		{
			string result = "Room";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnSetMisc1(bool includeTableName = false )
		{
			// Each numbered miscellaneous column has its own method with the number kept after an
			// underscore, so FnSetMisc1(true) gives DirectoryUnofficial.Set_Misc_1.
			string result = "Set_Misc_1";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnSetMisc2(bool includeTableName = false )
		{
			string result = "Set_Misc_2";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnSetMisc3(bool includeTableName = false )
		{
			string result = "Set_Misc_3";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnSetMisc4(bool includeTableName = false )
		{
			string result = "Set_Misc_4";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDirectoryMisc1(bool includeTableName = false )
		{
			string result = "Directory_Misc_1";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDirectoryMisc2(bool includeTableName = false )
		{
			string result = "Directory_Misc_2";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDirectoryMisc3(bool includeTableName = false )
		{
			string result = "Directory_Misc_3";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDirectoryMisc4(bool includeTableName = false )
		{
			string result = "Directory_Misc_4";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDirectoryMisc5(bool includeTableName = false )
		{
			// Directory_Misc_5 is the highest numbered column; there is no method past it.
			string result = "Directory_Misc_5";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnInstallDate(bool includeTableName = false )
		{
			string result = "Install_Date";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnSwitchGUID(bool includeTableName = false )
		{
			// SwitchGUID and DirectoryLineGUID share their names with columns in the directory
			// number views, so FnSwitchGUID(true), giving DirectoryUnofficial.SwitchGUID, is the
			// form to use when such a view is joined.
			string result = "SwitchGUID";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnDirectoryLineGUID(bool includeTableName = false )
		{
			string result = "DirectoryLineGUID";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnIsMultiLineHuntMember(bool includeTableName = false )
		{
			// Like the GUID names, the three Is columns have no underscores, so
			// FnIsMultiLineHuntMember() returns IsMultiLineHuntMember unchanged.
			string result = "IsMultiLineHuntMember";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnIsMultiLineHuntPrimary(bool includeTableName = false )
		{
			string result = "IsMultiLineHuntPrimary";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnIsSpeedDialGroup(bool includeTableName = false )
		{
			string result = "IsSpeedDialGroup";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
		//------------------------
		public string FnOfficial(bool includeTableName = false )
		{
			// Official is the last column in both lists; a column added to the view needs both a
			// SchemaDef constant and a method here for the two classes to stay matched.
			string result = "Official";
			
			if(includeTableName)
			{
				result = "DirectoryUnofficial." + result;
			}
			
			return result;
		}
		
	}
	
	
}
