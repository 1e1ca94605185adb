namespace Unique.CAIRS.Menus
{
  public class CALTETIXUser : MenuBase
  {
    public const string SharedMetaKey = "CALTETIXUser";
    public const string SharedDbKey = "CALTETIXUser";


    public CALTETIXUser():base("CALTETIXUser", "3C User")
    {
      PrimaryTableSchemaKey = "CALTETIXUser";
      Description = "Users configured in the CALTETIX 3C.";
      ControlKey = "Standard";
      ParentKey = "CALTETIX";
    }


    public override void AddViewListItems()
    {
      // The view title "CALTETIXUser" doubles as the key for security limits and the search group.
      AddViewListItem("CALTETIXUser", "CALTETIXUser.List", "CALTETIXUser.LIST", "CALTETIXUser", DoSecurityLimits("CALTETIXUser"), DoSearchGroup("CALTETIXUser"));
    }
  }
}
