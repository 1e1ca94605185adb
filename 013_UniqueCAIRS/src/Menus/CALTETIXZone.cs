namespace Unique.CAIRS.Menus
{
  public class CALTETIXZone : MenuBase
  {
    public const string SharedMetaKey = "CALTETIXZone";
    public const string SharedDbKey = "CALTETIXZone";


    public CALTETIXZone():base("CALTETIXZone", "3C Zone")
    {
      PrimaryTableSchemaKey = "CALTETIXZone";
      Description = "Zones configured in the CALTETIX 3C.";
      ControlKey = "Standard";
      ParentKey = "CALTETIX";
    }


    public override void AddViewListItems()
    {
      // The view title "CALTETIXZone" doubles as the key for security limits and the search group.
      AddViewListItem("CALTETIXZone", "CALTETIXZone.List", "CALTETIXZone.LIST", "CALTETIXZone", DoSecurityLimits("CALTETIXZone"), DoSearchGroup("CALTETIXZone"));
    }
  }
}
