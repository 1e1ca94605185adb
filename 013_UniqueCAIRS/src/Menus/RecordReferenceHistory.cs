/*
 * Registers the "Record Reference History" menu under "Security", with the primary table schema
 * SystemRecordReference.
 */
namespace Unique.CAIRS.Menus
{
  public class RecordReferenceHistory : MenuBase
  {
    public const string SharedMetaKey = "RecordReferenceHistory";
    public const string SharedDbKey = "RecordReferenceHistory";


    public RecordReferenceHistory():base("RecordReferenceHistory", "Record Reference History")
    {
      PrimaryTableSchemaKey = "SystemRecordReference";
      Description = "View and manage all open records for the system.  Delete open record notifications for specific records from this location if necessary.";
      ControlKey = "Views";
      ParentKey = "Security";
    }


    /// <summary>
    /// The one view added is the same "Record Lock List" over RecordLocking.List that
    /// OpenRecordManagement registers. The description text also matches that menu's.
    /// </summary>
    public override void AddViewListItems()
    {
      AddViewListItem("Record Lock List", "RecordLocking.List", "RecordLocking.LIST", "RecordLockList", DoSecurityLimits("Record Lock List"), DoSearchGroup("Record Lock List"));
    }
  }
}
