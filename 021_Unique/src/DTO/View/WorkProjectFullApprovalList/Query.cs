/*
 * Gives query code the WorkProjectFullApprovalList column names through SchemaName, and a typed
 * query over the view's DTOBasic rows through Query. Each SchemaName method reads one SchemaDef
 * constant and, when asked, prefixes it with the view name and a dot. Nothing is cached or shared
 * between calls, so the methods can be called in any order.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
//@[betsAddView]

namespace Unique.DTO.View.WorkProjectFullApprovalList
{
	public class SchemaName
	{
		/// <summary>
		/// Returns WorkProjectFullApprovalList, the same text that appears in DTOBasic's table
		/// attributes.
		/// </summary>
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		public string FnGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		/// <summary>
		/// FnRequestNumber() gives Request_Number, and FnRequestNumber(true) gives
		/// WorkProjectFullApprovalList.Request_Number.
		/// </summary>
		public string FnRequestNumber(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdRequestNumber;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnSite(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdSite;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnOrganization(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdOrganization;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnBuilding(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdBuilding;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnOpenDate(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdOpenDate;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnCloseDate(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdCloseDate;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdSubscriberGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnSubscriberName(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdSubscriberName;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnSiteGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdSiteGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdOrganizationGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnBuildingGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdBuildingGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnResourceManagerGUID(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdResourceManagerGUID;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		/// <summary>
		/// Column names keep their upper-case prefix: FnRMTotApproved(true) yields
		/// WorkProjectFullApprovalList.RM_Tot_Approved.
		/// </summary>
		public string FnRMTotApproved(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdRMTotApproved;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnRMTotNoApprovalNeeded(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdRMTotNoApprovalNeeded;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnRMTotPending(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdRMTotPending;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnRMTotRejected(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdRMTotRejected;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		public string FnComponentNumberorName(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdComponentNumberorName;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}

		/// <summary>
		/// Follows the same pattern as the other methods: the qualified form is the view name and
		/// the column name joined by a single dot, with no quoting.
		/// </summary>
		public string FnOrderStatus(bool includeTableName = false)
		{
			string fdName = SchemaDef.FdOrderStatus;
			if (includeTableName) fdName = SchemaDef.TableOrViewName + "." + fdName;
			return fdName;
		}
	}

	/// <summary>
	/// A constructor-only subclass that fixes CommonQuery's row type to this namespace's DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
       //@[betsAddConstQuery]
		//@[beforeAddCustomCodes]
		
		//@[betsAddCustomCodes]
		public Query()
			: base()
		{
		}
	}
}
