/*
 * Turns the view's column constants into names for building queries. Each method reads one
 * SchemaDef constant. When includeTableName is true, it puts the view name and a dot in front;
 * otherwise it returns the bare column name. The class holds no state, so any instance returns the
 * same strings, and no name is quoted or bracketed.
 */
namespace Unique.DTO.View.WorkProjectWithManagerRefTCO
{

	/// <summary>
	/// The methods are instance methods with no fields, so callers create an instance only to reach
	/// them.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the same value as SchemaDef.TableOrViewName. The @ is the C# verbatim-identifier
		/// mark and changes nothing here, because SchemaDef is not a keyword.
		/// </summary>
		public string TableOrViewName()
		{
			return @SchemaDef.TableOrViewName;
		}
		/// <summary>
		/// FnGUID() gives GUID, and FnGUID(true) gives WorkProjectWithManagerRefTCO.GUID.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGUID;
			// The prefix is added once, after the bare name is read, so the result has exactly one
			// dot between view and column; the string is built anew on each call.
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// FnGeneralOrderNumber(true) returns WorkProjectWithManagerRefTCO.General_Order_Number;
		/// the underscored form comes from SchemaDef, not from the method name.
		/// </summary>
		public string FnGeneralOrderNumber(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderNumber;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// FnSiteGUID() returns SiteGUID, since calling with no argument means no table prefix.
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
		{
			string propName = SchemaDef.FdSiteGUID;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnDescription(bool includeTableName = false)
		{
			string propName = SchemaDef.FdDescription;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// As with every Fn method, the default of false makes a call with no argument return only
		/// the column name, here CreatedByUserGUID.
		/// </summary>
		public string FnCreatedByUserGUID(bool includeTableName = false)
		{
			string propName = SchemaDef.FdCreatedByUserGUID;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnBuildingGUID(bool includeTableName = false)
		{
			string propName = SchemaDef.FdBuildingGUID;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// Returns SwitchGUID, or WorkProjectWithManagerRefTCO.SwitchGUID when the flag is set.
		/// </summary>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string propName = SchemaDef.FdSwitchGUID;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string propName = SchemaDef.FdOrganizationGUID;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string propName = SchemaDef.FdSubscriberGUID;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// Returns TCOGuid with its casing unchanged; FnTCOGuidResolved further down returns a
		/// separate column.
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false)
		{
			string propName = SchemaDef.FdTCOGuid;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnAccountGUID(bool includeTableName = false)
		{
			string propName = SchemaDef.FdAccountGUID;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// FnAlternateProjectName(false) returns Alternate_Project_Name.
		/// </summary>
		public string FnAlternateProjectName(bool includeTableName = false)
		{
			string propName = SchemaDef.FdAlternateProjectName;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// For the contact columns, FnContactName(true) gives
		/// WorkProjectWithManagerRefTCO.Contact_Name, and FnContactPhone() gives Contact_Phone.
		/// </summary>
		public string FnContactName(bool includeTableName = false)
		{
			string propName = SchemaDef.FdContactName;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnContactPhone(bool includeTableName = false)
		{
			string propName = SchemaDef.FdContactPhone;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// Returns Notes, which matches its constant name exactly because the column name is a
		/// single word.
		/// </summary>
		public string FnNotes(bool includeTableName = false)
		{
			string propName = SchemaDef.FdNotes;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// For the open and close date columns, FnProjectOpenDate(true) gives
		/// WorkProjectWithManagerRefTCO.Project_Open_Date.
		/// </summary>
		public string FnProjectOpenDate(bool includeTableName = false)
		{
			string propName = SchemaDef.FdProjectOpenDate;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnProjectCloseDate(bool includeTableName = false)
		{
			string propName = SchemaDef.FdProjectCloseDate;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// Three package columns follow; for example, FnPackageAction() returns Package_Action.
		/// </summary>
		public string FnPackageName(bool includeTableName = false)
		{
			string propName = SchemaDef.FdPackageName;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnPackageAction(bool includeTableName = false)
		{
			string propName = SchemaDef.FdPackageAction;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnPackageType(bool includeTableName = false)
		{
			string propName = SchemaDef.FdPackageType;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// FnComponentName(true) gives WorkProjectWithManagerRefTCO.Component_Name.
		/// </summary>
		public string FnComponentName(bool includeTableName = false)
		{
			string propName = SchemaDef.FdComponentName;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// First of ten numbered miscellaneous columns. FnGeneralOrderMiscellaneous1() returns
		/// General_Order_Miscellaneous_1, and each later method differs only in the digit.
		/// </summary>
		public string FnGeneralOrderMiscellaneous1(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderMiscellaneous1;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnGeneralOrderMiscellaneous2(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderMiscellaneous2;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnGeneralOrderMiscellaneous3(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderMiscellaneous3;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnGeneralOrderMiscellaneous4(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderMiscellaneous4;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnGeneralOrderMiscellaneous5(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderMiscellaneous5;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnGeneralOrderMiscellaneous6(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderMiscellaneous6;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnGeneralOrderMiscellaneous7(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderMiscellaneous7;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnGeneralOrderMiscellaneous8(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderMiscellaneous8;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnGeneralOrderMiscellaneous9(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderMiscellaneous9;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// The two-digit member of the series: FnGeneralOrderMiscellaneous10(true) gives
		/// WorkProjectWithManagerRefTCO.General_Order_Miscellaneous_10.
		/// </summary>
		public string FnGeneralOrderMiscellaneous10(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderMiscellaneous10;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// First of five numbered date columns, built the same way: FnGeneralOrderDate1() gives
		/// General_Order_Date_1.
		/// </summary>
		public string FnGeneralOrderDate1(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderDate1;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnGeneralOrderDate2(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderDate2;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnGeneralOrderDate3(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderDate3;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnGeneralOrderDate4(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderDate4;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		public string FnGeneralOrderDate5(bool includeTableName = false)
		{
			string propName = SchemaDef.FdGeneralOrderDate5;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// Returns RMGuidResolved as it stands, with no underscores added, because SchemaDef
		/// defines it that way.
		/// </summary>
		public string FnRMGuidResolved(bool includeTableName = false)
		{
			string propName = SchemaDef.FdRMGuidResolved;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// FnSubscriberName(true) gives WorkProjectWithManagerRefTCO.Subscriber_Name;
		/// SubscriberGUID comes from FnSubscriberGUID above.
		/// </summary>
		public string FnSubscriberName(bool includeTableName = false)
		{
			string propName = SchemaDef.FdSubscriberName;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
		/// <summary>
		/// This last method matches the last SchemaDef constant. A column added to SchemaDef also
		/// needs its own method here, because nothing links the two classes automatically.
		/// </summary>
		public string FnTCOGuidResolved(bool includeTableName = false)
		{
			string propName = SchemaDef.FdTCOGuidResolved;
			if (includeTableName) propName= @SchemaDef.TableOrViewName + "." + propName;
			return propName;
		}
}

}
