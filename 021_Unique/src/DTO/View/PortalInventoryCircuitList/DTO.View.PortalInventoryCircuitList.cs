/*
 * Supplies the name and column names of the PortalInventoryCircuitList view as plain strings, in
 * two parallel forms. SchemaDef holds them as compile-time constants. SchemaName returns them from
 * instance methods that can optionally prefix the view name for qualified SQL. Both types list the
 * same 67 columns in the same order, and each constant has a matching method that returns the
 * identical string. Neither type holds state or calls the other, so nothing keeps the two sets of
 * literals in step except editing them together.
 */
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortalInventoryCircuitList
{
	/// <summary>
	/// Holds only const strings, and C# copies a const value into each calling assembly when that
	/// assembly is compiled. A value changed here only reaches other assemblies once they are
	/// rebuilt.
	/// </summary>
	public class SchemaDef
    {
		/// <summary>
		/// This is the same view name that SchemaName.TableOrViewName returns and that every
		/// SchemaName method repeats as its prefix literal. A rename of the view has to be applied
		/// to all of these places.
		/// </summary>
		public const string TableOrViewName = "PortalInventoryCircuitList";

		#region Field Names
		/// <summary>
		/// Each constant is named Fd plus the column name with its underscores removed, so
		/// Circuit_Name becomes FdCircuitName. The SchemaName method for the same column uses the
		/// Fn prefix instead, for example FnCircuitName.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdCircuitName = "Circuit_Name";
		public const string FdCircuitTypeGUID = "CircuitTypeGUID";
		public const string FdCustomerCode = "Customer_Code";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdSite = "Site";
		public const string FdOrganizationPath = "Organization_Path";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdCircuitType = "Circuit_Type";
		public const string FdLocalCircuitID = "Local_Circuit_ID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdBuildingName = "Building_Name";
		public const string FdFirstConnectionName = "First_Connection_Name";
		public const string FdFirstPathNumber = "First_Path_Number";
		public const string FdFloor = "Floor";
		public const string FdRoom = "Room";
		public const string FdSubscriberGUID = "SubscriberGUID";
		/// <summary>
		/// The value keeps the casing TCOGuid rather than the all-capitals GUID used by the other
		/// key-style columns here, so callers should use the constant instead of retyping the name.
		/// </summary>
		public const string FdTCOGuid = "TCOGuid";
		public const string FdCircuitDescription = "Circuit_Description";
		public const string FdDefaultNeededPaths = "Default_Needed_Paths";
		public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
		public const string FdBandwidth = "Bandwidth";
		/// <summary>
		/// Circuit_Misc_1 to Circuit_Misc_40 are forty numbered columns. Official comes after the
		/// tenth and Notes after the twentieth, and SchemaName repeats that exact order, which is
		/// worth keeping when a column is added.
		/// </summary>
		public const string FdCircuitMisc1 = "Circuit_Misc_1";
		public const string FdCircuitMisc2 = "Circuit_Misc_2";
		public const string FdCircuitMisc3 = "Circuit_Misc_3";
		public const string FdCircuitMisc4 = "Circuit_Misc_4";
		public const string FdCircuitMisc5 = "Circuit_Misc_5";
		public const string FdCircuitMisc6 = "Circuit_Misc_6";
		public const string FdCircuitMisc7 = "Circuit_Misc_7";
		public const string FdCircuitMisc8 = "Circuit_Misc_8";
		public const string FdCircuitMisc9 = "Circuit_Misc_9";
		public const string FdCircuitMisc10 = "Circuit_Misc_10";
		public const string FdOfficial = "Official";
		public const string FdCircuitMisc11 = "Circuit_Misc_11";
		public const string FdCircuitMisc12 = "Circuit_Misc_12";
		public const string FdCircuitMisc13 = "Circuit_Misc_13";
		public const string FdCircuitMisc14 = "Circuit_Misc_14";
		public const string FdCircuitMisc15 = "Circuit_Misc_15";
		public const string FdCircuitMisc16 = "Circuit_Misc_16";
		public const string FdCircuitMisc17 = "Circuit_Misc_17";
		public const string FdCircuitMisc18 = "Circuit_Misc_18";
		public const string FdCircuitMisc19 = "Circuit_Misc_19";
		public const string FdCircuitMisc20 = "Circuit_Misc_20";
		public const string FdNotes = "Notes";
		public const string FdCircuitMisc21 = "Circuit_Misc_21";
		public const string FdCircuitMisc22 = "Circuit_Misc_22";
		public const string FdCircuitMisc23 = "Circuit_Misc_23";
		public const string FdCircuitMisc24 = "Circuit_Misc_24";
		public const string FdCircuitMisc25 = "Circuit_Misc_25";
		public const string FdCircuitMisc26 = "Circuit_Misc_26";
		public const string FdCircuitMisc27 = "Circuit_Misc_27";
		public const string FdCircuitMisc28 = "Circuit_Misc_28";
		public const string FdCircuitMisc29 = "Circuit_Misc_29";
		public const string FdCircuitMisc30 = "Circuit_Misc_30";
		public const string FdCircuitMisc31 = "Circuit_Misc_31";
		public const string FdCircuitMisc32 = "Circuit_Misc_32";
		public const string FdCircuitMisc33 = "Circuit_Misc_33";
		public const string FdCircuitMisc34 = "Circuit_Misc_34";
		public const string FdCircuitMisc35 = "Circuit_Misc_35";
		public const string FdCircuitMisc36 = "Circuit_Misc_36";
		public const string FdCircuitMisc37 = "Circuit_Misc_37";
		public const string FdCircuitMisc38 = "Circuit_Misc_38";
		public const string FdCircuitMisc39 = "Circuit_Misc_39";
		public const string FdCircuitMisc40 = "Circuit_Misc_40";
		#endregion
    }
}

namespace Unique.DTO.View.PortalInventoryCircuitList
{
    /// <summary>
    /// None of the methods reads or writes a field, so any instance gives the same results and
    /// calls can be made in any order. An object has to be created only because the methods are
    /// instance methods rather than static ones.
    /// </summary>
    public class SchemaName
	{
		/// <summary>
		/// Returns the same literal as SchemaDef.TableOrViewName. The Fn methods below do not call
		/// this method; each repeats the literal in its own prefix.
		/// </summary>
		public string TableOrViewName()
		{
			return "PortalInventoryCircuitList";
		}
		
		#region Field Name Functions
		/// <summary>
		/// This is the pattern every Fn method follows: start from the bare column name and, only
		/// when includeTableName is true, prepend the view name and a dot. FnGUID() returns GUID,
		/// and FnGUID(true) returns PortalInventoryCircuitList.GUID. No brackets or quotes are
		/// added in either case.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = "GUID";
			// Pass true when another source in the same query has a column of the same name, such
			// as GUID or SiteGUID. The qualified form then points at this view's column alone.
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// The stored name keeps its underscore even though the method name drops it.
		/// FnCircuitName(true) yields PortalInventoryCircuitList.Circuit_Name.
		/// </summary>
		public string FnCircuitName(bool includeTableName = false)
		{
			string fieldName = "Circuit_Name";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitTypeGUID(bool includeTableName = false)
		{
			string fieldName = "CircuitTypeGUID";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCustomerCode(bool includeTableName = false)
		{
			string fieldName = "Customer_Code";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCustomerCodeGUID(bool includeTableName = false)
		{
			string fieldName = "CustomerCodeGUID";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			string fieldName = "BillingAccountGUID";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string fieldName = "SiteGUID";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string fieldName = "OrganizationGUID";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnSite(bool includeTableName = false)
		{
			string fieldName = "Site";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnOrganizationPath(bool includeTableName = false)
		{
			string fieldName = "Organization_Path";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnOrganizationName(bool includeTableName = false)
		{
			string fieldName = "Organization_Name";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitType(bool includeTableName = false)
		{
			string fieldName = "Circuit_Type";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnLocalCircuitID(bool includeTableName = false)
		{
			string fieldName = "Local_Circuit_ID";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnBuildingGUID(bool includeTableName = false)
		{
			string fieldName = "BuildingGUID";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnBuildingName(bool includeTableName = false)
		{
			string fieldName = "Building_Name";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnFirstConnectionName(bool includeTableName = false)
		{
			string fieldName = "First_Connection_Name";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnFirstPathNumber(bool includeTableName = false)
		{
			string fieldName = "First_Path_Number";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnFloor(bool includeTableName = false)
		{
			string fieldName = "Floor";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnRoom(bool includeTableName = false)
		{
			string fieldName = "Room";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string fieldName = "SubscriberGUID";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// The returned name uses the mixed-case TCOGuid spelling, matching SchemaDef.FdTCOGuid
		/// character for character.
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false)
		{
			string fieldName = "TCOGuid";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitDescription(bool includeTableName = false)
		{
			string fieldName = "Circuit_Description";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnDefaultNeededPaths(bool includeTableName = false)
		{
			string fieldName = "Default_Needed_Paths";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnTroubleRestorationPriority(bool includeTableName = false)
		{
			string fieldName = "Trouble_Restoration_Priority";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnBandwidth(bool includeTableName = false)
		{
			string fieldName = "Bandwidth";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// The forty Circuit_Misc methods differ only in the trailing number, which matches the
		/// method suffix. For example, FnCircuitMisc7(true) returns
		/// PortalInventoryCircuitList.Circuit_Misc_7, and FnCircuitMisc7() returns Circuit_Misc_7.
		/// </summary>
		public string FnCircuitMisc1(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_1";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc2(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_2";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc3(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_3";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc4(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_4";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc5(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_5";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc6(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_6";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc7(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_7";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc8(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_8";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc9(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_9";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc10(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_10";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// Official sits between the tenth and eleventh misc methods, mirroring its position in
		/// SchemaDef. Keeping the same position in both lists lets them be compared line by line.
		/// </summary>
		public string FnOfficial(bool includeTableName = false)
		{
			string fieldName = "Official";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc11(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_11";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc12(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_12";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc13(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_13";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc14(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_14";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc15(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_15";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc16(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_16";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc17(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_17";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc18(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_18";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc19(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_19";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc20(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_20";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// Notes falls between Circuit_Misc_20 and Circuit_Misc_21, in the same place as FdNotes in
		/// SchemaDef.
		/// </summary>
		public string FnNotes(bool includeTableName = false)
		{
			string fieldName = "Notes";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc21(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_21";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc22(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_22";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc23(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_23";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc24(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_24";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc25(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_25";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc26(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_26";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc27(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_27";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc28(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_28";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc29(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_29";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc30(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_30";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc31(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_31";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc32(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_32";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc33(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_33";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc34(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_34";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc35(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_35";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc36(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_36";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc37(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_37";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc38(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_38";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		public string FnCircuitMisc39(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_39";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		/// <summary>
		/// This is the last of the 67 methods. A column added to the view needs both a constant in
		/// SchemaDef and a method here carrying the same string, because neither type derives its
		/// names from the other.
		/// </summary>
		public string FnCircuitMisc40(bool includeTableName = false)
		{
			string fieldName = "Circuit_Misc_40";
			if (includeTableName) fieldName = "PortalInventoryCircuitList." + fieldName;
			return fieldName;
		}
		#endregion
	}
}
