/*
 * Registers the "Open Record Management" menu under "Security" over the RecordLocking table. It
 * has one "Record Lock List" view whose title is also its security and search key.
 */
namespace Unique.CAIRS.Menus
{
  public class OpenRecordManagement : MenuBase
  {
    public const string SharedMetaKey = "OpenRecordManagement";
    public const string SharedDbKey = "Open Record Management";


    public OpenRecordManagement():base("Open Record Management", "Open Record Management")
    {
      PrimaryTableSchemaKey = "RecordLocking";
      Description = "View and manage all open records for the system.  Delete open record notifications for specific records from this location if necessary.";
      ControlKey = "Views";
      ParentKey = "Security";
    }


    public override void AddViewListItems()
    {
      // The list key "RecordLockList" is unspaced, while the spaced title is what both lookups
      // receive.
      AddViewListItem("Record Lock List", "RecordLocking.List", "RecordLocking.LIST", "RecordLockList", DoSecurityLimits("Record Lock List"), DoSearchGroup("Record Lock List"));
    }
  }
}
