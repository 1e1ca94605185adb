/*
 * Describes the WorkProjectRMApprovalList view three ways. SchemaDef holds its name and column
 * names as constants. SchemaName returns those names, optionally prefixed with the view name.
 * DTOBasic is a row class whose properties are tied to the columns by attributes built from the
 * same constants. Query derives from CommonQuery with DTOBasic as its type argument and adds no
 * members of its own. Because all three classes read the SchemaDef constants, renaming a column
 * there updates the accessor and both attribute mappings together.
 */
using System;
using Unique.Utilities.DTO;
using Reflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.WorkProjectRMApprovalList
{
	/// <summary>
	/// Holds fifteen column constants, one per DTOBasic property. Each must match the view's column
	/// spelling exactly, because the attributes on DTOBasic take these strings as their arguments.
	/// </summary>
	public class SchemaDef
	{
		// Data fields short names, long versions are prefixed with 'Fd'
		public const string TableOrViewName	= "WorkProjectRMApprovalList";
		public const string FdGUID	= "GUID";
		public const string FdRequestNumber	= "Request_Number";
		public const string FdOpenDate	= "Open_Date";
		public const string FdCloseDate	= "Close_Date";
		public const string FdSubscriberGUID	= "SubscriberGUID";
		public const string FdSiteGUID	= "SiteGUID";
		public const string FdSite	= "Site";
		public const string FdBuildingName	= "Building_Name";
		public const string FdOrganizationName	= "Organization_Name";
		public const string FdResourceManager	= "Resource_Manager";
		/// <summary>
		/// "ResourceManagerGUID" has no underscores, while "Resource_Manager" has one, so neither
		/// spelling can be derived from the other.
		/// </summary>
		public const string FdResourceManagerGUID	= "ResourceManagerGUID";
		public const string FdTotalApproved	= "Total_Approved";
		public const string FdTotalNoApprovalNeeded	= "Total_No_Approval_Needed";
		public const string FdTotalPending	= "Total_Pending";
		public const string FdTotalRejected	= "Total_Rejected";




	}

	/// <summary>
	/// Returns the name of fields or table names
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare view name, which DTOBasic's class-level attributes also receive through
		/// the same constant.
		/// </summary>
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		/// <summary>
		/// FnGUID(true) gives "WorkProjectRMApprovalList.GUID"; with the default false it gives
		/// "GUID". Every Fn method below follows this same shape.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string r = SchemaDef.FdGUID;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnRequestNumber(bool includeTableName = false)
		{
			string r = SchemaDef.FdRequestNumber;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnOpenDate(bool includeTableName = false)
		{
			string r = SchemaDef.FdOpenDate;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnCloseDate(bool includeTableName = false)
		{
			string r = SchemaDef.FdCloseDate;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string r = SchemaDef.FdSubscriberGUID;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnSiteGUID(bool includeTableName = false)
		{
			string r = SchemaDef.FdSiteGUID;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnSite(bool includeTableName = false)
		{
			string r = SchemaDef.FdSite;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnBuildingName(bool includeTableName = false)
		{
			string r = SchemaDef.FdBuildingName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnOrganizationName(bool includeTableName = false)
		{
			string r = SchemaDef.FdOrganizationName;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnResourceManager(bool includeTableName = false)
		{
			string r = SchemaDef.FdResourceManager;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnResourceManagerGUID(bool includeTableName = false)
		{
			string r = SchemaDef.FdResourceManagerGUID;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnTotalApproved(bool includeTableName = false)
		{
			string r = SchemaDef.FdTotalApproved;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnTotalNoApprovalNeeded(bool includeTableName = false)
		{
			string r = SchemaDef.FdTotalNoApprovalNeeded;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		public string FnTotalPending(bool includeTableName = false)
		{
			string r = SchemaDef.FdTotalPending;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}
		/// <summary>
		/// FnTotalRejected ends the accessors. The fifteen Fn methods mirror the fifteen SchemaDef
		/// columns one for one.
		/// </summary>
		public string FnTotalRejected(bool includeTableName = false)
		{
			string r = SchemaDef.FdTotalRejected;
			if (includeTableName == true) r = SchemaDef.TableOrViewName + "." + r;
			return r;
		}

	}

	/// <summary>
	/// Basic DTO with all columns in the Table or View
	/// </summary>
	[Serializable]
	[Reflection.TableOrView(SchemaDef.TableOrViewName)]
	[Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
	[Lib.NPoco.ExplicitColumns]
	public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// Each property carries two column attributes fed from the same constant, one from the
		/// Reflection namespace and one from Lib.NPoco. The two mappings cannot drift apart unless
		/// one attribute is edited by hand.
		/// </summary>
		[Reflection.Column(SchemaDef.FdGUID)]
		[Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }

		[Reflection.Column(SchemaDef.FdRequestNumber)]
		[Lib.NPoco.Column(SchemaDef.FdRequestNumber)]
		public string RequestNumber { get; set; }

		/// <summary>
		/// OpenDate is a non-nullable DateTime and CloseDate is nullable, so only CloseDate can
		/// report a missing value. An unset OpenDate reads as DateTime's default.
		/// </summary>
		[Reflection.Column(SchemaDef.FdOpenDate)]
		[Lib.NPoco.Column(SchemaDef.FdOpenDate)]
		public DateTime OpenDate { get; set; }

		[Reflection.Column(SchemaDef.FdCloseDate)]
		[Lib.NPoco.Column(SchemaDef.FdCloseDate)]
		public DateTime? CloseDate { get; set; }

		/// <summary>
		/// SubscriberGUID and ResourceManagerGUID are nullable, while GUID and SiteGUID are not.
		/// Reading .Value on a nullable one while it is null throws InvalidOperationException.
		/// </summary>
		[Reflection.Column(SchemaDef.FdSubscriberGUID)]
		[Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
		public Guid? SubscriberGUID { get; set; }

		[Reflection.Column(SchemaDef.FdSiteGUID)]
		[Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
		public Guid SiteGUID { get; set; }

		[Reflection.Column(SchemaDef.FdSite)]
		[Lib.NPoco.Column(SchemaDef.FdSite)]
		public string Site { get; set; }

		[Reflection.Column(SchemaDef.FdBuildingName)]
		[Lib.NPoco.Column(SchemaDef.FdBuildingName)]
		public string BuildingName { get; set; }

		[Reflection.Column(SchemaDef.FdOrganizationName)]
		[Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
		public string OrganizationName { get; set; }

		[Reflection.Column(SchemaDef.FdResourceManager)]
		[Lib.NPoco.Column(SchemaDef.FdResourceManager)]
		public string ResourceManager { get; set; }

		[Reflection.Column(SchemaDef.FdResourceManagerGUID)]
		[Lib.NPoco.Column(SchemaDef.FdResourceManagerGUID)]
		public Guid? ResourceManagerGUID { get; set; }

		/// <summary>
		/// The four totals are nullable ints, so null and 0 are distinct states. C# lifted addition
		/// gives null if either operand is null: TotalApproved 3 plus a null TotalPending yields
		/// null, not 3, unless a rule such as ?? 0 is applied first.
		/// </summary>
		[Reflection.Column(SchemaDef.FdTotalApproved)]
		[Lib.NPoco.Column(SchemaDef.FdTotalApproved)]
		public int? TotalApproved { get; set; }

		[Reflection.Column(SchemaDef.FdTotalNoApprovalNeeded)]
		[Lib.NPoco.Column(SchemaDef.FdTotalNoApprovalNeeded)]
		public int? TotalNoApprovalNeeded { get; set; }

		[Reflection.Column(SchemaDef.FdTotalPending)]
		[Lib.NPoco.Column(SchemaDef.FdTotalPending)]
		public int? TotalPending { get; set; }

		[Reflection.Column(SchemaDef.FdTotalRejected)]
		[Lib.NPoco.Column(SchemaDef.FdTotalRejected)]
		public int? TotalRejected { get; set; }


		/// <summary>
		/// Creates copy of class.
		/// </summary>
		/// <returns>Copy of DTOBasic</returns>
		public DTOBasic Copy()
		{
			// MemberwiseClone makes a shallow copy. Every property here is a value type or an
			// immutable string, so changing a property on the copy never changes the original.
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// Query All. DAOData.Instance.Query(new Query().Get(null, null));
	/// </summary>
	/// <example>
	/// DAOData.Instance.Query(new Query().Get(null, null));
	/// </example>
	public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	}
}
