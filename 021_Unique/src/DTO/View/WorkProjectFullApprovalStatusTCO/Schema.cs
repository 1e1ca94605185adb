/*
 * Holds the column names of "WorkProjectFullApprovalStatusTCO" in two forms. SchemaDef exposes
 * them as const strings, which the DTOBasic attributes in this namespace need because attribute
 * arguments must be constants. SchemaName returns the same names from instance methods and can
 * prefix each with the table or view name for use in qualified expressions. The two classes repeat
 * the strings as separate literals rather than sharing them, so a renamed column must be changed
 * in both to keep attributes and methods in step.
 */
using System.Data.SqlTypes;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase;

namespace Unique.DTO.View.WorkProjectFullApprovalStatusTCO
{
	/// <summary>
	/// Column-name constants for the attribute mapping. Because they are const, their values are
	/// copied into any code compiled against them, so changing one requires rebuilding every
	/// assembly that uses it.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Same literal as the string returned by SchemaName.TableOrViewName and used as the prefix
		/// in every Fn method there.
		/// </summary>
		public const string TableOrViewName = "WorkProjectFullApprovalStatusTCO";
		public const string FdGUID = "GUID";
		public const string FdSite = "Site";
		/// <summary>
		/// Column names use underscores while the DTOBasic property names drop them, e.g. property
		/// GeneralOrderNumber maps to column "General_Order_Number", so the constant, not the
		/// property name, is what reaches the database.
		/// </summary>
		public const string FdGeneralOrderNumber = "General_Order_Number";
		public const string FdOrderNumber = "Order_Number";
		public const string FdOrderGUID = "OrderGUID";
		public const string FdResourceApprovalStatus = "Resource_Approval_Status";
		public const string FdResourceNotes = "Resource_Notes";
		public const string FdPackageName = "Package_Name";
		public const string FdOrganization = "Organization";
		public const string FdBuilding = "Building";
		/// <summary>
		/// Column names mix casing, e.g. "TCOGuid" beside "GUID" and "SiteGUID"; the constant must
		/// match the database spelling exactly as written.
		/// </summary>
		public const string FdTCOGuid = "TCOGuid";
		public const string FdOpenDate = "Open_Date";
		public const string FdCloseDate = "Close_Date";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdSubscriberName = "Subscriber_Name";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdGeneralOrderMiscellaneous1 = "General_Order_Miscellaneous_1";
		public const string FdGeneralOrderMiscellaneous2 = "General_Order_Miscellaneous_2";
		public const string FdGeneralOrderMiscellaneous3 = "General_Order_Miscellaneous_3";
		public const string FdGeneralOrderMiscellaneous4 = "General_Order_Miscellaneous_4";
		public const string FdGeneralOrderMiscellaneous5 = "General_Order_Miscellaneous_5";
		public const string FdGeneralOrderMiscellaneous6 = "General_Order_Miscellaneous_6";
		public const string FdGeneralOrderMiscellaneous7 = "General_Order_Miscellaneous_7";
		public const string FdGeneralOrderMiscellaneous8 = "General_Order_Miscellaneous_8";
		public const string FdGeneralOrderMiscellaneous9 = "General_Order_Miscellaneous_9";
		public const string FdGeneralOrderMiscellaneous10 = "General_Order_Miscellaneous_10";
		public const string FdGeneralOrderDate1 = "General_Order_Date_1";
		public const string FdGeneralOrderDate2 = "General_Order_Date_2";
		public const string FdGeneralOrderDate3 = "General_Order_Date_3";
		public const string FdGeneralOrderDate4 = "General_Order_Date_4";
		public const string FdGeneralOrderDate5 = "General_Order_Date_5";
		public const string FdResourceManagerGUID = "ResourceManagerGUID";
	}

	/// <summary>
	/// Instance methods returning each column name, one per SchemaDef constant, with an option to
	/// qualify the name. The class holds no state, so any instance gives the same results.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare table or view name, the same text that the Fn methods use as their
		/// qualifying prefix.
		/// </summary>
		public string TableOrViewName()
		{
			return "WorkProjectFullApprovalStatusTCO";
		}
		/// <summary>
		/// Each Fn method follows this shape: start from the bare column name and, only when
		/// includeTableName is true, prepend the table name and a dot. FnGUID() returns "GUID";
		/// FnGUID(true) returns "WorkProjectFullApprovalStatusTCO.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string result = "GUID";
			// The name is joined with a plain dot and no bracket or quote characters, so the
			// result is exactly the two names with a dot between them.
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnSite(bool includeTableName = false)
		{
			string result = "Site";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderNumber(bool includeTableName = false)
		{
			string result = "General_Order_Number";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnOrderNumber(bool includeTableName = false)
		{
			string result = "Order_Number";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		/// <summary>
		/// FnOrderGUID(true) gives "WorkProjectFullApprovalStatusTCO.OrderGUID"; the column name
		/// has no underscore, unlike "Order_Number" just above it.
		/// </summary>
		public string FnOrderGUID(bool includeTableName = false)
		{
			string result = "OrderGUID";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnResourceApprovalStatus(bool includeTableName = false)
		{
			string result = "Resource_Approval_Status";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnResourceNotes(bool includeTableName = false)
		{
			string result = "Resource_Notes";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnPackageName(bool includeTableName = false)
		{
			string result = "Package_Name";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnOrganization(bool includeTableName = false)
		{
			string result = "Organization";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnBuilding(bool includeTableName = false)
		{
			string result = "Building";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		/// <summary>
		/// Returns "TCOGuid" with that exact casing, matching SchemaDef.FdTCOGuid.
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false)
		{
			string result = "TCOGuid";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnOpenDate(bool includeTableName = false)
		{
			string result = "Open_Date";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnCloseDate(bool includeTableName = false)
		{
			string result = "Close_Date";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string result = "SubscriberGUID";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnSubscriberName(bool includeTableName = false)
		{
			string result = "Subscriber_Name";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string result = "SiteGUID";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string result = "OrganizationGUID";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnBuildingGUID(bool includeTableName = false)
		{
			string result = "BuildingGUID";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		/// <summary>
		/// The ten miscellaneous methods differ only in their numeric suffix;
		/// FnGeneralOrderMiscellaneous10(true) returns
		/// "WorkProjectFullApprovalStatusTCO.General_Order_Miscellaneous_10".
		/// </summary>
		public string FnGeneralOrderMiscellaneous1(bool includeTableName = false)
		{
			string result = "General_Order_Miscellaneous_1";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderMiscellaneous2(bool includeTableName = false)
		{
			string result = "General_Order_Miscellaneous_2";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderMiscellaneous3(bool includeTableName = false)
		{
			string result = "General_Order_Miscellaneous_3";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderMiscellaneous4(bool includeTableName = false)
		{
			string result = "General_Order_Miscellaneous_4";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderMiscellaneous5(bool includeTableName = false)
		{
			string result = "General_Order_Miscellaneous_5";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderMiscellaneous6(bool includeTableName = false)
		{
			string result = "General_Order_Miscellaneous_6";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderMiscellaneous7(bool includeTableName = false)
		{
			string result = "General_Order_Miscellaneous_7";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderMiscellaneous8(bool includeTableName = false)
		{
			string result = "General_Order_Miscellaneous_8";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderMiscellaneous9(bool includeTableName = false)
		{
			string result = "General_Order_Miscellaneous_9";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderMiscellaneous10(bool includeTableName = false)
		{
			string result = "General_Order_Miscellaneous_10";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		/// <summary>
		/// Same pattern for the five date columns; FnGeneralOrderDate1() returns
		/// "General_Order_Date_1".
		/// </summary>
		public string FnGeneralOrderDate1(bool includeTableName = false)
		{
			string result = "General_Order_Date_1";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderDate2(bool includeTableName = false)
		{
			string result = "General_Order_Date_2";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderDate3(bool includeTableName = false)
		{
			string result = "General_Order_Date_3";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderDate4(bool includeTableName = false)
		{
			string result = "General_Order_Date_4";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		public string FnGeneralOrderDate5(bool includeTableName = false)
		{
			string result = "General_Order_Date_5";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
		/// <summary>
		/// Last method; its literal must stay equal to SchemaDef.FdResourceManagerGUID, which the
		/// ResourceManagerGUID property's attributes use.
		/// </summary>
		public string FnResourceManagerGUID(bool includeTableName = false)
		{
			string result = "ResourceManagerGUID";
			if( includeTableName == true) result = "WorkProjectFullApprovalStatusTCO." + result;
			return result;
		}
	}
}
