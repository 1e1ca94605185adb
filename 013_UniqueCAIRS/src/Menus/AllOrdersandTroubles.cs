using System.Collections.Generic;
using Unique.DataLibrary;
using Unique.CAIRS.DL;
using Unique.CAIRS.Common;
using Unique.CoreBase;
using Unique.CoreBase.Configuration;
using Unique.CoreBase.Stamp;
using Unique.Meta;
using Unique.Utilities;
using Unique.Meta.MetaSearch;
using CUtil = Unique.CUtil;
using Unique.UtilityBase;
namespace Unique.CAIRS.Menus
{
	/// <summary>
	/// This supplies the menu information for the AllOrdersandTroubles section of the CAIRS application
	/// </summary>
	public class AllOrdersandTroubles : MenuBase
	{
		/// <summary>
		/// SharedMetaKey has no spaces, while SharedDbKey matches the first argument passed to the
		/// base constructor. Keep each pair in step with that argument.
		/// </summary>
		public const string SharedMetaKey = "AllOrdersandTroubles";
		public const string SharedDbKey = "All Orders and Troubles";

		/// <summary>
		/// This report entry sits under OrderReports. Its single view has no search override, so
		/// DoSearchGroup falls back to the base filter.
		/// </summary>
		public AllOrdersandTroubles()
			: base("All Orders and Troubles", "All Orders and Troubles")
		{
			this.PrimaryTableSchemaKey = "Work_Order_Main";
			Description = "Report on all orders and troubles";
			ControlKey = "Standard";
			ParentKey = "OrderReports";
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			// order reports
			AddViewListItem("Work Order List View", "Auto.AllOrdersandTroubles.WorkOrderListView.List", "WorkOrderMain.LIST.Report.Summary", "WorkOrderListView", DoSecurityLimits("Work Order List View"), DoSearchGroup("Work Order List View"));
		}
	} // end of class: AllOrdersandTroubles

	/// <summary>
	/// This supplies the menu information for the AllOrdersandTroublesByCircuit section of the CAIRS application
	/// </summary>
	public class AllOrdersandTroublesByCircuit : MenuBase
	{
		public const string SharedMetaKey = "AllOrdersandTroublesByCircuit";
		public const string SharedDbKey = "All Orders and Troubles By Circuit";

		/// <summary>
		/// This entry has the same table and parent as AllOrdersandTroubles. It differs only in its
		/// view, which adds circuit columns.
		/// </summary>
		public AllOrdersandTroublesByCircuit()
			: base("All Orders and Troubles By Circuit", "All Orders and Troubles By Circuit")
		{
			this.PrimaryTableSchemaKey = "Work_Order_Main";
			Description = "Report on all orders and troubles by circuit";
			ControlKey = "Standard";
			ParentKey = "OrderReports";
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			// order reports
			AddViewListItem("Work Order List View With Circuit", "Auto.AllOrdersandTroublesByCircuit.WorkOrderListViewWithCircuit.List", "WorkOrderMain.LIST.Report.Summary", "WorkOrderListViewWithCircuit", DoSecurityLimits("Work Order List View With Circuit"), DoSearchGroup("Work Order List View With Circuit"));
		}
	} // end of class: AllOrdersandTroublesByCircuit

	/// <summary>
	/// This supplies the menu information for the AllOrdersandTroublesByDirectory section of the CAIRS application
	/// </summary>
	public class AllOrdersandTroublesByDirectory : MenuBase
	{
		public const string SharedMetaKey = "AllOrdersandTroublesByDirectory";
		public const string SharedDbKey = "All Orders and Troubles By Directory";

		/// <summary>
		/// The second base argument is the display caption and may differ from the key given as the
		/// first argument.
		/// </summary>
		public AllOrdersandTroublesByDirectory()
			: base("All Orders and Troubles By Directory", "All Orders and Troubles By Directory Number")
		{
			this.PrimaryTableSchemaKey = "Work_Order_Main";
			Description = "Report on all orders and troubles by directory number";
			ControlKey = "Standard";
			ParentKey = "OrderReports";
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			// order reports
			AddViewListItem("Work Order List View With Phone", "Auto.AllOrdersandTroublesByDirector.WorkOrderListViewWithPhone.List", "WorkOrderMain.LIST.Report.Summary", "WorkOrderListViewWithPhone", DoSecurityLimits("Work Order List View With Phone"), DoSearchGroup("Work Order List View With Phone"));
		}
	} // end of class: AllOrdersandTroublesByDirectory

	/// <summary>
	/// This supplies the menu information for the AllPortalrequests section of the CAIRS application
	/// </summary>
	public class AllPortalrequests : MenuBase
	{
		public const string SharedMetaKey = "AllPortalrequests";
		public const string SharedDbKey = "All Portal requests";

		/// <summary>
		/// An empty PrimaryTableSchemaKey means no primary table is tied to this entry. The view
		/// draws on PortalRequest definitions instead.
		/// </summary>
		public AllPortalrequests()
			: base("All Portal requests", "All Portal requests")
		{
			this.PrimaryTableSchemaKey = "";
			Description = "Report on all portal requests";
			ControlKey = "Standard";
			ParentKey = "OrderReports";
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			// order reports
			AddViewListItem("Work Project Full Approval Status", "Auto.AllPortalrequests.WorkProjectFullApprovalStatus.List", "PortalRequest.LIST.Report.Summary", "WorkProjectFullApprovalStatus", DoSecurityLimits("Work Project Full Approval Status"), DoSearchGroup("Work Project Full Approval Status"));
		}
	} // end of class: AllPortalrequests
} // end of namespace: Unique.CAIRS.Menus
