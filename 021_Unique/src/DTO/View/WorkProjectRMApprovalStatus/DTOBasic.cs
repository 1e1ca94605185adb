/*
 * Maps rows of the WorkProjectRMApprovalStatus view to a typed object and supplies the view's
 * column names for building queries. SchemaDef holds the names as compile-time constants, which
 * lets the column attributes on DTOBasic refer to them. SchemaName returns the same names at run
 * time, either bare or prefixed with the view name. Every DTOBasic property carries both the
 * Unique.Utilities reflection attribute and the NPoco attribute with the same constant, so both
 * mappers resolve it to one column. Query only binds the shared CommonQuery to DTOBasic and adds
 * no members of its own.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkProjectRMApprovalStatus
{
	#region SchemaName and Field name Def
	/// <summary>
	/// Constants are needed because attribute arguments must be compile-time constants. Changing a
	/// value here changes the column that both mappers look for.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// The view name is also written as a literal in SchemaName, in every qualified-name
		/// prefix, and in the TableOrView and TableName attributes. A rename must change all of
		/// them together.
		/// </summary>
		public const string TableOrViewName = "WorkProjectRMApprovalStatus";
		public const string FdGUID = "GUID";
		public const string FdRequestNumber = "Request_Number";
		public const string FdOpenDate = "Open_Date";
		public const string FdCloseDate = "Close_Date";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdResourceManagerGUID = "ResourceManagerGUID";
		public const string FdResourceManager = "Resource_Manager";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSite = "Site";
		public const string FdBuildingName = "Building_Name";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdProjectApprovalNotes = "Project_Approval_Notes";
		public const string FdProjectApprovalStatus = "Project_Approval_Status";
	}
	/// <summary>
	/// Has no fields, so every instance returns the same strings. Each method returns the bare
	/// column name, or with includeTableName true the name prefixed by the view: FnSite() gives
	/// "Site" and FnSite(true) gives "WorkProjectRMApprovalStatus.Site".
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
		  return "WorkProjectRMApprovalStatus";
		}
		/// <summary>
		/// The bare branch uses a literal and the qualified branch uses the SchemaDef constant. The
		/// two results agree only while that literal equals the constant.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
		  string f= "GUID";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdGUID;
		  }
		  return f;
		}
		public string FnRequestNumber(bool includeTableName=false)
		{
		  string f= "Request_Number";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdRequestNumber;
		  }
		  return f;
		}
		public string FnOpenDate(bool includeTableName=false)
		{
		  string f= "Open_Date";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdOpenDate;
		  }
		  return f;
		}
		public string FnCloseDate(bool includeTableName=false)
		{
		  string f= "Close_Date";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdCloseDate;
		  }
		  return f;
		}
		public string FnSubscriberGUID(bool includeTableName=false)
		{
		  string f= "SubscriberGUID";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdSubscriberGUID;
		  }
		  return f;
		}
		public string FnResourceManagerGUID(bool includeTableName=false)
		{
		  string f= "ResourceManagerGUID";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdResourceManagerGUID;
		  }
		  return f;
		}
		public string FnResourceManager(bool includeTableName=false)
		{
		  string f= "Resource_Manager";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdResourceManager;
		  }
		  return f;
		}
		public string FnSiteGUID(bool includeTableName=false)
		{
		  string f= "SiteGUID";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdSiteGUID;
		  }
		  return f;
		}
		public string FnSite(bool includeTableName=false)
		{
		  string f= "Site";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdSite;
		  }
		  return f;
		}
		public string FnBuildingName(bool includeTableName=false)
		{
		  string f= "Building_Name";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdBuildingName;
		  }
		  return f;
		}
		public string FnOrganizationName(bool includeTableName=false)
		{
		  string f= "Organization_Name";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdOrganizationName;
		  }
		  return f;
		}
		public string FnProjectApprovalNotes(bool includeTableName=false)
		{
		  string f= "Project_Approval_Notes";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdProjectApprovalNotes;
		  }
		  return f;
		}
		public string FnProjectApprovalStatus(bool includeTableName=false)
		{
		  string f= "Project_Approval_Status";
		  if (includeTableName)
		  {
			f = "WorkProjectRMApprovalStatus."+SchemaDef.FdProjectApprovalStatus;
		  }
		  return f;
		}
	}
	#endregion

	#region DTO class
	/// <summary>
	/// With ExplicitColumns, NPoco maps only the properties marked with its Column attribute. A new
	/// property without that attribute is ignored by NPoco.
	/// </summary>
	[Serializable]
	[TableOrView("WorkProjectRMApprovalStatus")]
	[TableName("WorkProjectRMApprovalStatus")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdRequestNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdRequestNumber)]
		public string RequestNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdOpenDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdOpenDate)]
		public DateTime OpenDate { get; set; }

		/// <summary>
		/// Nullable, unlike OpenDate, so a record without a close date can hold null here.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCloseDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCloseDate)]
		public DateTime? CloseDate { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSubscriberGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
		public Guid? SubscriberGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdResourceManagerGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdResourceManagerGUID)]
		public Guid? ResourceManagerGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdResourceManager)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdResourceManager)]
		public string ResourceManager { get; set; }

		/// <summary>
		/// SiteGUID is a plain Guid, while SubscriberGUID and ResourceManagerGUID above are
		/// nullable.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSiteGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
		public Guid SiteGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSite)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
		public string Site { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBuildingName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBuildingName)]
		public string BuildingName { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdOrganizationName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
		public string OrganizationName { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdProjectApprovalNotes)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdProjectApprovalNotes)]
		public string ProjectApprovalNotes { get; set; }

		/// <summary>
		/// Held as a plain int. The meaning of each status value is not defined in this class.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdProjectApprovalStatus)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdProjectApprovalStatus)]
		public int ProjectApprovalStatus { get; set; }


		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable or an
		/// immutable string, so changing the copy's properties leaves the original untouched.
		/// </summary>
		public DTOBasic Copy()
		{
		  return (DTOBasic)this.MemberwiseClone();
		}
	}
	#endregion

	#region Query class

	/// <summary>
	/// Gives this view a named query type over DTOBasic; all behaviour comes from CommonQuery.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}

	#endregion
}
