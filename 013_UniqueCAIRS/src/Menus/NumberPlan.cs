/*
 * Registers the "Number Plan" menu under "SystemAdmin" with two list views. Its base key is the
 * spaced SharedDbKey, not the unspaced SharedMetaKey.
 */
namespace Unique.CAIRS.Menus
{
  public class NumberPlan : MenuBase
  {
    public const string SharedMetaKey = "NumberPlan";
    public const string SharedDbKey = "Number Plan";


    public NumberPlan():base("Number Plan", "Number Plan")
    {
      PrimaryTableSchemaKey = "NumberPlanMain";
      Description = "Administrators create the various exchanges or dialing plans used within the database.";
      ControlKey = "Standard";
      ParentKey = "SystemAdmin";
    }


    public override void AddViewListItems()
    {
      // Only this view's action key carries the "Actions." prefix. Its title "Number Plan Main" is
      // also its security and search key.
      AddViewListItem("Number Plan Main", "NumberPlanMain.List", "Actions.NumberPlanMain.LIST", "NumberPlanMain", DoSecurityLimits("Number Plan Main"), DoSearchGroup("Number Plan Main"));
      AddViewListItem("Number Plan By Site And Switch", "NumberPlan.List", "NumberPlan.LIST", "NumberPlanBySiteAndSwitch", DoSecurityLimits("Number Plan By Site And Switch"), DoSearchGroup("Number Plan By Site And Switch"));
    }
  }
}
