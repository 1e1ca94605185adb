/*
 * Maps the CallRecordList view's column names to C# so queries can use them without retyping
 * string literals. SchemaDef gives each name as a compile-time constant. SchemaName returns the
 * same names from instance methods, which can prefix the view name and a dot for joins or
 * ambiguous selects. The two classes share no state, and each SchemaName method holds its own copy
 * of the literal. A renamed column therefore has to be changed in SchemaDef and in the matching
 * SchemaName method to keep them in step.
 */
namespace Unique.DTO.View.CallRecordList
{
	/// <summary>
	/// Every member is a const string, so the values are fixed at compile time and can appear in
	/// attribute arguments, switch cases and other constant expressions.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// C# inlines const values into each assembly that reads them, so a change here reaches
		/// callers in other assemblies only after those callers are rebuilt.
		/// </summary>
		public const string TableOrViewName = "CallRecordList";

		/// <summary>
		/// Each Fd field mirrors one view column and keeps that column's underscores, so
		/// FdAccountNumber holds "Account_Number" while the C# name drops the underscore.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdBACGUID = "BACGUID";
		public const string FdAccountNumber = "Account_Number";
		public const string FdSubscriber = "Subscriber";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdOrgGUID = "OrgGUID";
		public const string FdOrganization = "Organization";
		public const string FdOrgCode = "Org_Code";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSite = "Site";
		public const string FdSiteCode = "Site_Code";
		public const string FdSwitchGUID = "SwitchGUID";
		/// <summary>
		/// Call_Date here and Date_Called further down are separate columns. So are Duration and
		/// Call_Duration, and Billed and IsBilled. Each constant names exactly one column, so the
		/// members of a pair must not be swapped when building a query.
		/// </summary>
		public const string FdCallDate = "Call_Date";
		public const string FdCallTime = "Call_Time";
		public const string FdExtension = "Extension";
		public const string FdCommercialNumber = "Commercial_Number";
		public const string FdCallType = "Call_Type";
		public const string FdAuthCode = "Auth_Code";
		public const string FdCountry = "Country";
		public const string FdState = "State";
		public const string FdCity = "City";
		public const string FdCalledNumber = "Called_Number";
		public const string FdSwitch = "Switch";
		public const string FdTrunk = "Trunk";
		public const string FdCost = "Cost";
		public const string FdMissionFundedCost = "Mission_Funded_Cost";
		public const string FdForeignCurrency = "Foreign_Currency";
		public const string FdDuration = "Duration";
		public const string FdCallDuration = "Call_Duration";
		public const string FdMinutes = "Minutes";
		public const string FdBilled = "Billed";
		public const string FdVendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
		public const string FdVendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";
		public const string FdVendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";
		public const string FdYearMonth = "Year_Month";
		public const string FdIsBilled = "IsBilled";
		public const string FdDateCalled = "Date_Called";
		public const string FdBillToDate = "Bill_To_Date";
		public const string FdTypeofService = "Type_of_Service";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
		public const string FdOrganizationPath = "Organization_Path";
		/// <summary>
		/// Is_Priced keeps an underscore while IsBilled does not, because the strings follow the
		/// view's own spelling rather than one naming pattern; each must be copied exactly.
		/// </summary>
		public const string FdIsPriced = "Is_Priced";
	}

	/// <summary>
	/// Gives the same column names as SchemaDef through methods instead of constants, so it must be
	/// instantiated before use. It has no fields, so one instance can serve any number of callers
	/// and calls cannot affect each other.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare view name with no schema prefix, brackets or quotes, the same string as
		/// SchemaDef.TableOrViewName.
		/// </summary>
		public string TableOrViewName() { return "CallRecordList"; }

		/// <summary>
		/// Every Fn method follows the same two steps: start from the bare column name, then
		/// prepend the view name and a dot only when includeTableName is true. For example,
		/// FnGUID() gives "GUID" and FnGUID(true) gives "CallRecordList.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false) 
		{ 
			string fieldName = "GUID"; 
			// With the default of false the result stays unqualified, which suits a single-view
			// query. Pass true when the query also uses another table or view that has a column of
			// the same name, such as GUID.
			if(includeTableName)
			{
				// The prefix is the literal view name rather than an alias, so a query that
				// aliases CallRecordList must build its own qualifier instead of passing true.
				fieldName = "CallRecordList" + "." + fieldName;
			}
			// Neither branch adds identifier quoting, so the caller wraps the result in brackets
			// or quotes if the query needs them.
			return fieldName;
		}
		public string FnBACGUID(bool includeTableName = false) 
		{ 
			string fieldName = "BACGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnAccountNumber(bool includeTableName = false) 
		{ 
			string fieldName = "Account_Number"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSubscriber(bool includeTableName = false) 
		{ 
			string fieldName = "Subscriber"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSubscriberGUID(bool includeTableName = false) 
		{ 
			string fieldName = "SubscriberGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnOrgGUID(bool includeTableName = false) 
		{ 
			string fieldName = "OrgGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnOrganization(bool includeTableName = false) 
		{ 
			string fieldName = "Organization"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnOrgCode(bool includeTableName = false) 
		{ 
			string fieldName = "Org_Code"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSiteGUID(bool includeTableName = false) 
		{ 
			string fieldName = "SiteGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSite(bool includeTableName = false) 
		{ 
			string fieldName = "Site"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSiteCode(bool includeTableName = false) 
		{ 
			string fieldName = "Site_Code"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSwitchGUID(bool includeTableName = false) 
		{ 
			string fieldName = "SwitchGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCallDate(bool includeTableName = false) 
		{ 
			string fieldName = "Call_Date"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCallTime(bool includeTableName = false) 
		{ 
			string fieldName = "Call_Time"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnExtension(bool includeTableName = false) 
		{ 
			string fieldName = "Extension"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCommercialNumber(bool includeTableName = false) 
		{ 
			string fieldName = "Commercial_Number"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCallType(bool includeTableName = false) 
		{ 
			string fieldName = "Call_Type"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnAuthCode(bool includeTableName = false) 
		{ 
			string fieldName = "Auth_Code"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCountry(bool includeTableName = false) 
		{ 
			string fieldName = "Country"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnState(bool includeTableName = false) 
		{ 
			string fieldName = "State"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCity(bool includeTableName = false) 
		{ 
			string fieldName = "City"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		/// <summary>
		/// For a multi-word column, FnCalledNumber(true) yields "CallRecordList.Called_Number"; the
		/// underscore stays because only the method name drops it.
		/// </summary>
		public string FnCalledNumber(bool includeTableName = false) 
		{ 
			string fieldName = "Called_Number"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSwitch(bool includeTableName = false) 
		{ 
			string fieldName = "Switch"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnTrunk(bool includeTableName = false) 
		{ 
			string fieldName = "Trunk"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCost(bool includeTableName = false) 
		{ 
			string fieldName = "Cost"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnMissionFundedCost(bool includeTableName = false) 
		{ 
			string fieldName = "Mission_Funded_Cost"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnForeignCurrency(bool includeTableName = false) 
		{ 
			string fieldName = "Foreign_Currency"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnDuration(bool includeTableName = false) 
		{ 
			string fieldName = "Duration"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnCallDuration(bool includeTableName = false) 
		{ 
			string fieldName = "Call_Duration"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnMinutes(bool includeTableName = false) 
		{ 
			string fieldName = "Minutes"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnBilled(bool includeTableName = false) 
		{ 
			string fieldName = "Billed"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		/// <summary>
		/// The three VendorMediaImport methods differ only in Project, PrjFile and PrjGroup, and
		/// the returned strings use the same abbreviations. For example,
		/// FnVendorMediaImportPrjFileGUID(true) gives
		/// "CallRecordList.VendorMediaImportPrjFileGUID".
		/// </summary>
		public string FnVendorMediaImportProjectGUID(bool includeTableName = false) 
		{ 
			string fieldName = "VendorMediaImportProjectGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnVendorMediaImportPrjFileGUID(bool includeTableName = false) 
		{ 
			string fieldName = "VendorMediaImportPrjFileGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnVendorMediaImportPrjGroupGUID(bool includeTableName = false) 
		{ 
			string fieldName = "VendorMediaImportPrjGroupGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		/// <summary>
		/// CallRecordUnbilledByAccount also has a Year_Month column. If both views appear in one
		/// query, passing true is what tells the two columns apart.
		/// </summary>
		public string FnYearMonth(bool includeTableName = false) 
		{ 
			string fieldName = "Year_Month"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnIsBilled(bool includeTableName = false) 
		{ 
			string fieldName = "IsBilled"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnDateCalled(bool includeTableName = false) 
		{ 
			string fieldName = "Date_Called"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnBillToDate(bool includeTableName = false) 
		{ 
			string fieldName = "Bill_To_Date"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnTypeofService(bool includeTableName = false) 
		{ 
			string fieldName = "Type_of_Service"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnBilledHistoryGUID(bool includeTableName = false) 
		{ 
			string fieldName = "BilledHistoryGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnOrganizationPath(bool includeTableName = false) 
		{ 
			string fieldName = "Organization_Path"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		/// <summary>
		/// This is the last accessor. A new column needs a SchemaDef constant plus a method here
		/// built the same way, with the view name typed out in full in the prefix.
		/// </summary>
		public string FnIsPriced(bool includeTableName = false) 
		{ 
			string fieldName = "Is_Priced"; 
			if(includeTableName)
			{
				fieldName = "CallRecordList" + "." + fieldName;
			}
			return fieldName;
		}
		
	}

}
