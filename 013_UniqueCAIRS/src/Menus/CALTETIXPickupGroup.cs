namespace Unique.CAIRS.Menus
{
  public class CALTETIXPickupGroup : MenuBase
  {
    public const string SharedMetaKey = "CALTETIXPickupGroup";
    public const string SharedDbKey = "CALTETIXPickupGroup";


    public CALTETIXPickupGroup():base("CALTETIXPickupGroup", "3C Pickup Group")
    {
      PrimaryTableSchemaKey = "CALTETIXPickupGroup";
      Description = "Pickup Groups configured in the CALTETIX 3C.";
      ControlKey = "Standard";
      ParentKey = "CALTETIX";
    }


    /// <summary>
    /// CALTETIXProfile uses one unspaced key for the view title, security lookup and search group alike.
    /// </summary>
    public override void AddViewListItems()
    {
      // The view key is spaced ("CALTETIXPickup Group") while the class and schema keys are not;
      // DoSecurityLimits and DoSearchGroup must receive the same spaced string.
      AddViewListItem("CALTETIXPickup Group", "CALTETIXPickupGroup.List", "CALTETIXPickupGroup.LIST", "CALTETIXPickupGroup", DoSecurityLimits("CALTETIXPickup Group"), DoSearchGroup("CALTETIXPickup Group"));
    }
  }
}
