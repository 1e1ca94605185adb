/*
 * Defines a Views menu under SystemAdmin with no primary table schema and EnabledInCairs7 cleared,
 * listing standard reports and their types.
 */
namespace Unique.CAIRS.Menus
{
	public class StandardReport : MenuBase
	{
	        public const string SharedMetaKey = "StandardReport";
	        public const string SharedDbKey = "Standard Report";

		public StandardReport()
			: base("Standard Report", "Standard Report")
		{
			PrimaryTableSchemaKey = "";
			Description = "Manage Standard Reports.  Standard reports are emailed to specified users based on a schedule.";
			ControlKey = "Views";
			ParentKey = "SystemAdmin";
			EnabledInCairs7 = false;
		}
		 
		public override void AddViewListItems()
		{
			// Each label is passed unchanged to the security and search helpers, and with no
			// DoSearchGroup override here both views use the base group.
			AddViewListItem("Standard Report List", "StandardReport.List", "StandardReport.LIST", "StandardReportList", DoSecurityLimits("Standard Report List"), DoSearchGroup("Standard Report List"));
			AddViewListItem("Standard Report Type", "StandardReportType.List", "StandardReportType.LIST", "StandardReportType", DoSecurityLimits("Standard Report Type"), DoSearchGroup("Standard Report Type"));
		}

	}
	 
}
