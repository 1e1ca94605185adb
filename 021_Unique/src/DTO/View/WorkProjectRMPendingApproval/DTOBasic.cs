/*
 * Maps rows of the WorkProjectRMPendingApproval view, whose columns cover project, site,
 * organization, building, package and circuit data plus a pending resource approval count and
 * status, into DTOBasic objects. It also exposes the view's column names for query building.
 * SchemaDef keeps each column name as a constant that the paired reflection and NPoco attributes
 * on DTOBasic reuse, so both mappers resolve a property to the same column. SchemaName hands out
 * those names at run time, bare by default or prefixed with the view name when a caller needs to
 * qualify them. Query binds the shared CommonQuery to DTOBasic and adds nothing of its own.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkProjectRMPendingApproval
{
	#region SchemaName and Field name Def
	/// <summary>
	/// Each constant holds the exact column name in the view, underscores included. The DTO
	/// attributes take their names from here, so a change here moves both mappings at once.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This name is repeated as a literal in SchemaName.TableOrViewName, in every
		/// qualified-name prefix, and in the two class attributes on DTOBasic. A rename must touch
		/// all of them.
		/// </summary>
		public const string TableOrViewName = "WorkProjectRMPendingApproval";
		public const string FdGUID = "GUID";
		public const string FdGeneralOrderNumber = "General_Order_Number";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdDescription = "Description";
		public const string FdCreatedByUserGUID = "CreatedByUserGUID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		/// <summary>
		/// Spelled with a lower-case "uid", unlike the other GUID columns. The spelling has to
		/// match the view column exactly as it stands.
		/// </summary>
		public const string FdTCOGuid = "TCOGuid";
		public const string FdAccountGUID = "AccountGUID";
		public const string FdAlternateProjectName = "Alternate_Project_Name";
		public const string FdContactName = "Contact_Name";
		public const string FdContactPhone = "Contact_Phone";
		public const string FdNotes = "Notes";
		public const string FdProjectOpenDate = "Project_Open_Date";
		public const string FdProjectCloseDate = "Project_Close_Date";
		public const string FdPackageName = "Package_Name";
		public const string FdPackageAction = "Package_Action";
		public const string FdPackageType = "Package_Type";
		public const string FdComponentName = "Component_Name";
		/// <summary>
		/// The ten miscellaneous names and the five date names below differ only by a numeric
		/// suffix, which is part of the column name, for example General_Order_Miscellaneous_3.
		/// </summary>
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
		public const string FdSite = "Site";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdBuildingName = "Building_Name";
		/// <summary>
		/// The WorkProjectRMPendingApprovalSource view has a column with the same name, and its DTO
		/// uses the same int? property type.
		/// </summary>
		public const string FdTotalPendingResourceApproval = "Total_Pending_Resource_Approval";
		public const string FdCircuitName = "Circuit_Name";
		public const string FdDirectoryNumber = "Directory_Number";
		public const string FdResourceApprovalStatus = "Resource_Approval_Status";
	}
	/// <summary>
	/// Instance methods with no fields: callers need an instance, but any instance behaves the
	/// same. Each method chooses between the bare column name and the name qualified by the view.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns a literal rather than SchemaDef.TableOrViewName; both hold the same text.
		/// </summary>
		public string TableOrViewName()
		{
		  return "WorkProjectRMPendingApproval";
		}
		/// <summary>
		/// With includeTableName true the result is "WorkProjectRMPendingApproval.GUID", which
		/// keeps the column unambiguous when another source in the same SQL statement also has a
		/// GUID column. With false the result is "GUID".
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
		  string f= "GUID";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGUID;
		  }
		  return f;
		}
		/// <summary>
		/// The unqualified branch uses the literal and the qualified branch uses the SchemaDef
		/// constant, so the two must stay equal for both forms to name the same column.
		/// </summary>
		public string FnGeneralOrderNumber(bool includeTableName=false)
		{
		  string f= "General_Order_Number";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderNumber;
		  }
		  return f;
		}
		/// <summary>
		/// SiteGUID also exists in the approval status view, so a query that joins both should use
		/// the qualified form "WorkProjectRMPendingApproval.SiteGUID".
		/// </summary>
		public string FnSiteGUID(bool includeTableName=false)
		{
		  string f= "SiteGUID";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdSiteGUID;
		  }
		  return f;
		}
		public string FnDescription(bool includeTableName=false)
		{
		  string f= "Description";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdDescription;
		  }
		  return f;
		}
		public string FnCreatedByUserGUID(bool includeTableName=false)
		{
		  string f= "CreatedByUserGUID";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdCreatedByUserGUID;
		  }
		  return f;
		}
		public string FnBuildingGUID(bool includeTableName=false)
		{
		  string f= "BuildingGUID";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdBuildingGUID;
		  }
		  return f;
		}
		public string FnSwitchGUID(bool includeTableName=false)
		{
		  string f= "SwitchGUID";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdSwitchGUID;
		  }
		  return f;
		}
		public string FnOrganizationGUID(bool includeTableName=false)
		{
		  string f= "OrganizationGUID";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdOrganizationGUID;
		  }
		  return f;
		}
		public string FnSubscriberGUID(bool includeTableName=false)
		{
		  string f= "SubscriberGUID";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdSubscriberGUID;
		  }
		  return f;
		}
		/// <summary>
		/// Returns "TCOGuid" or "WorkProjectRMPendingApproval.TCOGuid", keeping the column's
		/// mixed-case spelling.
		/// </summary>
		public string FnTCOGuid(bool includeTableName=false)
		{
		  string f= "TCOGuid";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdTCOGuid;
		  }
		  return f;
		}
		public string FnAccountGUID(bool includeTableName=false)
		{
		  string f= "AccountGUID";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdAccountGUID;
		  }
		  return f;
		}
		public string FnAlternateProjectName(bool includeTableName=false)
		{
		  string f= "Alternate_Project_Name";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdAlternateProjectName;
		  }
		  return f;
		}
		public string FnContactName(bool includeTableName=false)
		{
		  string f= "Contact_Name";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdContactName;
		  }
		  return f;
		}
		/// <summary>
		/// Contact_Phone maps to a string property, so filters on it compare text rather than
		/// numbers.
		/// </summary>
		public string FnContactPhone(bool includeTableName=false)
		{
		  string f= "Contact_Phone";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdContactPhone;
		  }
		  return f;
		}
		public string FnNotes(bool includeTableName=false)
		{
		  string f= "Notes";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdNotes;
		  }
		  return f;
		}
		/// <summary>
		/// Only the close date is nullable in DTOBasic. Under SQL null rules, a comparison such as
		/// Project_Close_Date &gt; x leaves out rows where the close date is null, while the open
		/// date has no such gap.
		/// </summary>
		public string FnProjectOpenDate(bool includeTableName=false)
		{
		  string f= "Project_Open_Date";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdProjectOpenDate;
		  }
		  return f;
		}
		public string FnProjectCloseDate(bool includeTableName=false)
		{
		  string f= "Project_Close_Date";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdProjectCloseDate;
		  }
		  return f;
		}
		public string FnPackageName(bool includeTableName=false)
		{
		  string f= "Package_Name";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdPackageName;
		  }
		  return f;
		}
		/// <summary>
		/// The package name, action and type columns follow the same pattern: FnPackageAction(true)
		/// returns "WorkProjectRMPendingApproval.Package_Action".
		/// </summary>
		public string FnPackageAction(bool includeTableName=false)
		{
		  string f= "Package_Action";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdPackageAction;
		  }
		  return f;
		}
		public string FnPackageType(bool includeTableName=false)
		{
		  string f= "Package_Type";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdPackageType;
		  }
		  return f;
		}
		public string FnComponentName(bool includeTableName=false)
		{
		  string f= "Component_Name";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdComponentName;
		  }
		  return f;
		}
		/// <summary>
		/// The ten miscellaneous getters differ only by suffix: FnGeneralOrderMiscellaneous1(true)
		/// yields "WorkProjectRMPendingApproval.General_Order_Miscellaneous_1".
		/// </summary>
		public string FnGeneralOrderMiscellaneous1(bool includeTableName=false)
		{
		  string f= "General_Order_Miscellaneous_1";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderMiscellaneous1;
		  }
		  return f;
		}
		public string FnGeneralOrderMiscellaneous2(bool includeTableName=false)
		{
		  string f= "General_Order_Miscellaneous_2";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderMiscellaneous2;
		  }
		  return f;
		}
		public string FnGeneralOrderMiscellaneous3(bool includeTableName=false)
		{
		  string f= "General_Order_Miscellaneous_3";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderMiscellaneous3;
		  }
		  return f;
		}
		public string FnGeneralOrderMiscellaneous4(bool includeTableName=false)
		{
		  string f= "General_Order_Miscellaneous_4";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderMiscellaneous4;
		  }
		  return f;
		}
		public string FnGeneralOrderMiscellaneous5(bool includeTableName=false)
		{
		  string f= "General_Order_Miscellaneous_5";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderMiscellaneous5;
		  }
		  return f;
		}
		public string FnGeneralOrderMiscellaneous6(bool includeTableName=false)
		{
		  string f= "General_Order_Miscellaneous_6";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderMiscellaneous6;
		  }
		  return f;
		}
		public string FnGeneralOrderMiscellaneous7(bool includeTableName=false)
		{
		  string f= "General_Order_Miscellaneous_7";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderMiscellaneous7;
		  }
		  return f;
		}
		public string FnGeneralOrderMiscellaneous8(bool includeTableName=false)
		{
		  string f= "General_Order_Miscellaneous_8";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderMiscellaneous8;
		  }
		  return f;
		}
		public string FnGeneralOrderMiscellaneous9(bool includeTableName=false)
		{
		  string f= "General_Order_Miscellaneous_9";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderMiscellaneous9;
		  }
		  return f;
		}
		/// <summary>
		/// Last of the ten miscellaneous names. Neither SchemaDef nor DTOBasic has an eleventh.
		/// </summary>
		public string FnGeneralOrderMiscellaneous10(bool includeTableName=false)
		{
		  string f= "General_Order_Miscellaneous_10";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderMiscellaneous10;
		  }
		  return f;
		}
		/// <summary>
		/// The date getters use the same two-way choice: FnGeneralOrderDate1() returns
		/// "General_Order_Date_1".
		/// </summary>
		public string FnGeneralOrderDate1(bool includeTableName=false)
		{
		  string f= "General_Order_Date_1";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderDate1;
		  }
		  return f;
		}
		public string FnGeneralOrderDate2(bool includeTableName=false)
		{
		  string f= "General_Order_Date_2";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderDate2;
		  }
		  return f;
		}
		public string FnGeneralOrderDate3(bool includeTableName=false)
		{
		  string f= "General_Order_Date_3";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderDate3;
		  }
		  return f;
		}
		public string FnGeneralOrderDate4(bool includeTableName=false)
		{
		  string f= "General_Order_Date_4";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderDate4;
		  }
		  return f;
		}
		/// <summary>
		/// Fifth and last numbered date column, matching GeneralOrderDate5 in DTOBasic.
		/// </summary>
		public string FnGeneralOrderDate5(bool includeTableName=false)
		{
		  string f= "General_Order_Date_5";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdGeneralOrderDate5;
		  }
		  return f;
		}
		/// <summary>
		/// Site, Organization_Name and Building_Name are text columns that sit beside SiteGUID,
		/// OrganizationGUID and BuildingGUID in the same view.
		/// </summary>
		public string FnSite(bool includeTableName=false)
		{
		  string f= "Site";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdSite;
		  }
		  return f;
		}
		public string FnOrganizationName(bool includeTableName=false)
		{
		  string f= "Organization_Name";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdOrganizationName;
		  }
		  return f;
		}
		public string FnBuildingName(bool includeTableName=false)
		{
		  string f= "Building_Name";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdBuildingName;
		  }
		  return f;
		}
		/// <summary>
		/// Returns the name of the count column, qualified as
		/// "WorkProjectRMPendingApproval.Total_Pending_Resource_Approval" when asked.
		/// </summary>
		public string FnTotalPendingResourceApproval(bool includeTableName=false)
		{
		  string f= "Total_Pending_Resource_Approval";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdTotalPendingResourceApproval;
		  }
		  return f;
		}
		public string FnCircuitName(bool includeTableName=false)
		{
		  string f= "Circuit_Name";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdCircuitName;
		  }
		  return f;
		}
		public string FnDirectoryNumber(bool includeTableName=false)
		{
		  string f= "Directory_Number";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdDirectoryNumber;
		  }
		  return f;
		}
		/// <summary>
		/// Each Fd constant in SchemaDef has exactly one getter here and one property in DTOBasic.
		/// A new column needs all three kept in step.
		/// </summary>
		public string FnResourceApprovalStatus(bool includeTableName=false)
		{
		  string f= "Resource_Approval_Status";
		  if (includeTableName)
		  {
			f = "WorkProjectRMPendingApproval."+SchemaDef.FdResourceApprovalStatus;
		  }
		  return f;
		}
	}
	#endregion

	#region DTO class
	/// <summary>
	/// The two table attributes tie the class to the view for both mappers. With ExplicitColumns,
	/// NPoco maps only the properties tagged with its Column attribute, so an untagged property is
	/// skipped.
	/// </summary>
	[Serializable]
	[TableOrView("WorkProjectRMPendingApproval")]
	[TableName("WorkProjectRMPendingApproval")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// GUID and SiteGUID are the only non-nullable Guid properties; the other GUID columns are
		/// Guid? and can hold null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderNumber)]
		public string GeneralOrderNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSiteGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
		public Guid SiteGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDescription)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdDescription)]
		public string Description { get; set; }

		/// <summary>
		/// Nullable, like the other GUID columns through AccountGUID, so a missing value is null
		/// rather than Guid.Empty.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCreatedByUserGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCreatedByUserGUID)]
		public Guid? CreatedByUserGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBuildingGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBuildingGUID)]
		public Guid? BuildingGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSwitchGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
		public Guid? SwitchGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdOrganizationGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
		public Guid? OrganizationGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSubscriberGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
		public Guid? SubscriberGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdTCOGuid)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTCOGuid)]
		public Guid? TCOGuid { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAccountGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAccountGUID)]
		public Guid? AccountGUID { get; set; }

		/// <summary>
		/// AlternateProjectName through ComponentName are plain strings. This class applies no
		/// length or format check to them.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAlternateProjectName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAlternateProjectName)]
		public string AlternateProjectName { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdContactName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdContactName)]
		public string ContactName { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdContactPhone)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdContactPhone)]
		public string ContactPhone { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdNotes)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdNotes)]
		public string Notes { get; set; }

		/// <summary>
		/// ProjectOpenDate is a plain DateTime, while ProjectCloseDate below is nullable, so only
		/// the close date can be absent.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdProjectOpenDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdProjectOpenDate)]
		public DateTime ProjectOpenDate { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdProjectCloseDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdProjectCloseDate)]
		public DateTime? ProjectCloseDate { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPackageName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPackageName)]
		public string PackageName { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPackageAction)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPackageAction)]
		public string PackageAction { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPackageType)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPackageType)]
		public string PackageType { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdComponentName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdComponentName)]
		public string ComponentName { get; set; }

		/// <summary>
		/// All ten miscellaneous columns are strings and, like any string property, may be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderMiscellaneous1)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous1)]
		public string GeneralOrderMiscellaneous1 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderMiscellaneous2)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous2)]
		public string GeneralOrderMiscellaneous2 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderMiscellaneous3)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous3)]
		public string GeneralOrderMiscellaneous3 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderMiscellaneous4)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous4)]
		public string GeneralOrderMiscellaneous4 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderMiscellaneous5)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous5)]
		public string GeneralOrderMiscellaneous5 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderMiscellaneous6)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous6)]
		public string GeneralOrderMiscellaneous6 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderMiscellaneous7)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous7)]
		public string GeneralOrderMiscellaneous7 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderMiscellaneous8)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous8)]
		public string GeneralOrderMiscellaneous8 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderMiscellaneous9)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous9)]
		public string GeneralOrderMiscellaneous9 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderMiscellaneous10)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderMiscellaneous10)]
		public string GeneralOrderMiscellaneous10 { get; set; }

		/// <summary>
		/// All five numbered date columns are nullable DateTime values.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderDate1)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderDate1)]
		public DateTime? GeneralOrderDate1 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderDate2)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderDate2)]
		public DateTime? GeneralOrderDate2 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderDate3)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderDate3)]
		public DateTime? GeneralOrderDate3 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderDate4)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderDate4)]
		public DateTime? GeneralOrderDate4 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGeneralOrderDate5)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGeneralOrderDate5)]
		public DateTime? GeneralOrderDate5 { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSite)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
		public string Site { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdOrganizationName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
		public string OrganizationName { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBuildingName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBuildingName)]
		public string BuildingName { get; set; }

		/// <summary>
		/// A nullable int, so a row without a count holds null, which is distinct from a count of
		/// zero.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdTotalPendingResourceApproval)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdTotalPendingResourceApproval)]
		public int? TotalPendingResourceApproval { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCircuitName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCircuitName)]
		public string CircuitName { get; set; }

		/// <summary>
		/// A string property, so directory numbers are kept as text and are not parsed as numbers.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDirectoryNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryNumber)]
		public string DirectoryNumber { get; set; }

		/// <summary>
		/// A nullable int status. This view allows null here, whereas ProjectApprovalStatus in the
		/// approval status view is a plain int.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdResourceApprovalStatus)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdResourceApprovalStatus)]
		public int? ResourceApprovalStatus { get; set; }


		/// <summary>
		/// MemberwiseClone makes a shallow copy. All properties are value types, nullables or
		/// immutable strings, so the copy shares no mutable state with the original.
		/// </summary>
		public DTOBasic Copy()
		{
		  return (DTOBasic)this.MemberwiseClone();
		}
	}
	#endregion

	#region Query class

	/// <summary>
	/// An empty subclass that gives this view a concrete query type over DTOBasic; all behaviour
	/// comes from CommonQuery.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}

	#endregion
}
