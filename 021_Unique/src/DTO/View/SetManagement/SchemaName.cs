/*
 * Supplies the SetManagement table-or-view name and the column names under it as plain strings, so
 * query-building code can refer to them without repeating literals. Each Fn method starts from a
 * fixed column name. When includeTableName is true, it puts "SetManagement." in front to give a
 * qualified reference; otherwise it returns the bare name. The class has no fields, so calls share
 * no state and can be made in any order on any instance.
 */
namespace Unique.DTO.View.SetManagement
{
	/// <summary>
	/// Every method builds its result from literals alone, so a single instance can be reused
	/// freely, and two instances give identical answers. The "SetManagement." prefix in the Fn
	/// methods is its own literal and is not read from TableOrViewName. Changing the table name in
	/// one place leaves the other unchanged, so both have to be edited together.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare table or view name. No schema, brackets or quotes are added here, so
		/// any quoting the query needs is up to the caller.
		/// </summary>
		public string TableOrViewName()
		{
			return "SetManagement";
		}
		/// <summary>
		/// Pattern shared by every Fn method below. With the default false the result is just
		/// "GUID". With true it becomes "SetManagement.GUID", with a single dot between the parts.
		/// Because name is set from the literal at the start of each call, repeated calls with true
		/// never stack the prefix.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var name = "GUID";
			// The prefix is joined on the left only. Nothing is trimmed or escaped, so the
			// returned text is exactly the prefix followed by the literal above.
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// "SiteGUID" and "Site" are separate columns with separate methods. For example,
		/// FnSiteGUID(true) gives "SetManagement.SiteGUID" while FnSite(true) gives
		/// "SetManagement.Site".
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
		{
			var name = "SiteGUID";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSite(bool includeTableName = false)
		{
			var name = "Site";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnBuilding(bool includeTableName = false)
		{
			var name = "Building";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// The method name drops the underscores that the column literal keeps.
		/// FnDirectoryBuildingName(true) returns "SetManagement.Directory_Building_Name", so match
		/// database columns against the returned literal, not the method name.
		/// </summary>
		public string FnDirectoryBuildingName(bool includeTableName = false)
		{
			var name = "Directory_Building_Name";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnBuildingGUID(bool includeTableName = false)
		{
			var name = "BuildingGUID";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnFloor(bool includeTableName = false)
		{
			var name = "Floor";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnRoom(bool includeTableName = false)
		{
			var name = "Room";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnJack(bool includeTableName = false)
		{
			var name = "Jack";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// The Connectivity_Misc columns are numbered 1 to 3, and each number has its own method
		/// and literal. No method takes an index, so adding a fourth column means adding another
		/// method.
		/// </summary>
		public string FnConnectivityMisc1(bool includeTableName = false)
		{
			var name = "Connectivity_Misc_1";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnConnectivityMisc2(bool includeTableName = false)
		{
			var name = "Connectivity_Misc_2";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnConnectivityMisc3(bool includeTableName = false)
		{
			var name = "Connectivity_Misc_3";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnAlternateLocation(bool includeTableName = false)
		{
			var name = "Alternate_Location";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnOrganization(bool includeTableName = false)
		{
			var name = "Organization";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnOrganizationPath(bool includeTableName = false)
		{
			var name = "Organization_Path";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			var name = "OrganizationGUID";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSubscriber(bool includeTableName = false)
		{
			var name = "Subscriber";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnJobDescription(bool includeTableName = false)
		{
			var name = "Job_Description";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnPrimaryNumber(bool includeTableName = false)
		{
			var name = "Primary_Number";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnNumber(bool includeTableName = false)
		{
			var name = "Number";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnLineClassCodeGUID(bool includeTableName = false)
		{
			var name = "LineClassCodeGUID";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// "SwitchClassOfServiceGUID" and "COSNameGUID" below are independent literals. Neither is
		/// derived from the other, so renaming one column leaves the other method's output
		/// unchanged.
		/// </summary>
		public string FnSwitchClassOfServiceGUID(bool includeTableName = false)
		{
			var name = "SwitchClassOfServiceGUID";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnCOSNameGUID(bool includeTableName = false)
		{
			var name = "COSNameGUID";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// Pairs with FnCORNameGUID in the same way the class-of-service pair above does. Each
		/// returns only its own fixed literal, optionally prefixed.
		/// </summary>
		public string FnSwitchClassOfRestrictionGUID(bool includeTableName = false)
		{
			var name = "SwitchClassOfRestrictionGUID";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnCORNameGUID(bool includeTableName = false)
		{
			var name = "CORNameGUID";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnOfficeSymbol(bool includeTableName = false)
		{
			var name = "Office_Symbol";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnPortNumber(bool includeTableName = false)
		{
			var name = "Port_Number";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnButtonNumber(bool includeTableName = false)
		{
			var name = "Button_Number";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// The column literal "Set_Device" keeps its underscore, while the method name does not.
		/// With true the result is "SetManagement.Set_Device".
		/// </summary>
		public string FnSetDevice(bool includeTableName = false)
		{
			var name = "Set_Device";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			var name = "SwitchGUID";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSwitch(bool includeTableName = false)
		{
			var name = "Switch";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnManufacturer(bool includeTableName = false)
		{
			var name = "Manufacturer";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnDeviceType(bool includeTableName = false)
		{
			var name = "Device_Type";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// Returns "SwitchType" with no underscore, unlike "Device_Type" just above. The separator
		/// and casing follow each literal individually, not a naming rule, so check the literal
		/// when adding or renaming columns.
		/// </summary>
		public string FnSwitchType(bool includeTableName = false)
		{
			var name = "SwitchType";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnInstallDate(bool includeTableName = false)
		{
			var name = "Install_Date";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnPublishing(bool includeTableName = false)
		{
			var name = "Publishing";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			var name = "SubscriberGUID";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// "SubscriberTCOGUID" is a different literal from "SubscriberGUID" above. Each method
		/// returns its own column name, and nothing links the two.
		/// </summary>
		public string FnSubscriberTCOGUID(bool includeTableName = false)
		{
			var name = "SubscriberTCOGUID";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnTroubleRestorationPriority(bool includeTableName = false)
		{
			var name = "Trouble_Restoration_Priority";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// The Set_Misc series runs from 1 to 20. Each literal is "Set_Misc_" followed by its
		/// number, so FnSetMisc12(true) yields "SetManagement.Set_Misc_12". No method computes
		/// these from a number.
		/// </summary>
		public string FnSetMisc1(bool includeTableName = false)
		{
			var name = "Set_Misc_1";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc2(bool includeTableName = false)
		{
			var name = "Set_Misc_2";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc3(bool includeTableName = false)
		{
			var name = "Set_Misc_3";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc4(bool includeTableName = false)
		{
			var name = "Set_Misc_4";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc5(bool includeTableName = false)
		{
			var name = "Set_Misc_5";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc6(bool includeTableName = false)
		{
			var name = "Set_Misc_6";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc7(bool includeTableName = false)
		{
			var name = "Set_Misc_7";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc8(bool includeTableName = false)
		{
			var name = "Set_Misc_8";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc9(bool includeTableName = false)
		{
			var name = "Set_Misc_9";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// Numbers past 9 are written in full with no zero-padding. "Set_Misc_10" therefore sorts
		/// before "Set_Misc_2" in a plain string sort.
		/// </summary>
		public string FnSetMisc10(bool includeTableName = false)
		{
			var name = "Set_Misc_10";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc11(bool includeTableName = false)
		{
			var name = "Set_Misc_11";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc12(bool includeTableName = false)
		{
			var name = "Set_Misc_12";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc13(bool includeTableName = false)
		{
			var name = "Set_Misc_13";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc14(bool includeTableName = false)
		{
			var name = "Set_Misc_14";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc15(bool includeTableName = false)
		{
			var name = "Set_Misc_15";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc16(bool includeTableName = false)
		{
			var name = "Set_Misc_16";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc17(bool includeTableName = false)
		{
			var name = "Set_Misc_17";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc18(bool includeTableName = false)
		{
			var name = "Set_Misc_18";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc19(bool includeTableName = false)
		{
			var name = "Set_Misc_19";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnSetMisc20(bool includeTableName = false)
		{
			var name = "Set_Misc_20";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// This literal spells "Guid" in mixed case, whereas the other identifier columns here end
		/// in upper-case "GUID". A case-sensitive comparison against these names treats the two
		/// spellings as different.
		/// </summary>
		public string FnTCOGuidResolved(bool includeTableName = false)
		{
			var name = "TCOGuidResolved";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnResourceManagerGUID(bool includeTableName = false)
		{
			var name = "ResourceManagerGUID";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnPersonnel(bool includeTableName = false)
		{
			var name = "Personnel";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// The Directory_Misc series runs from 1 to 10 and follows the same literal-plus-number
		/// form as the Set_Misc series. FnDirectoryMisc3(false) returns "Directory_Misc_3".
		/// </summary>
		public string FnDirectoryMisc1(bool includeTableName = false)
		{
			var name = "Directory_Misc_1";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnDirectoryMisc2(bool includeTableName = false)
		{
			var name = "Directory_Misc_2";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnDirectoryMisc3(bool includeTableName = false)
		{
			var name = "Directory_Misc_3";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnDirectoryMisc4(bool includeTableName = false)
		{
			var name = "Directory_Misc_4";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnDirectoryMisc5(bool includeTableName = false)
		{
			var name = "Directory_Misc_5";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnDirectoryMisc6(bool includeTableName = false)
		{
			var name = "Directory_Misc_6";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnDirectoryMisc7(bool includeTableName = false)
		{
			var name = "Directory_Misc_7";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnDirectoryMisc8(bool includeTableName = false)
		{
			var name = "Directory_Misc_8";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnDirectoryMisc9(bool includeTableName = false)
		{
			var name = "Directory_Misc_9";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnDirectoryMisc10(bool includeTableName = false)
		{
			var name = "Directory_Misc_10";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// The four Emergency_Location columns (Extension, Building, Floor, Room) each have their
		/// own method. The prefix logic is repeated in every one of them rather than shared.
		/// </summary>
		public string FnEmergencyLocationExtension(bool includeTableName = false)
		{
			var name = "Emergency_Location_Extension";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnEmergencyLocationBuilding(bool includeTableName = false)
		{
			var name = "Emergency_Location_Building";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnEmergencyLocationFloor(bool includeTableName = false)
		{
			var name = "Emergency_Location_Floor";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnEmergencyLocationRoom(bool includeTableName = false)
		{
			var name = "Emergency_Location_Room";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// Returns only the column name "IsMultiLineHuntMember" or its qualified form. The column's
		/// value and type play no part in the result.
		/// </summary>
		public string FnIsMultiLineHuntMember(bool includeTableName = false)
		{
			var name = "IsMultiLineHuntMember";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		public string FnIsMultiLineHuntPrimary(bool includeTableName = false)
		{
			var name = "IsMultiLineHuntPrimary";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
		/// <summary>
		/// Last method in the class, with the same shape as the rest. A new column needs a new
		/// method with its own literal and the same "SetManagement." prefix check.
		/// </summary>
		public string FnIsSpeedDialGroup(bool includeTableName = false)
		{
			var name = "IsSpeedDialGroup";
			if(includeTableName)
				name = "SetManagement." + name;
			return name;
		}
	}
}
