namespace Unique.CAIRS.Menus
{
  public class CALTETIXStation : MenuBase
  {
    public const string SharedMetaKey = "CALTETIXStation";
    public const string SharedDbKey = "CALTETIXStation";


    public CALTETIXStation():base("CALTETIXStation", "3C Station")
    {
      PrimaryTableSchemaKey = "CALTETIXStation";
      Description = "Stations configured in the CALTETIX 3C.";
      ControlKey = "Standard";
      ParentKey = "CALTETIX";
    }


    /// <summary>
    /// The same unspaced "CALTETIXStation" string is passed as view title, security key and search group
    /// key.
    /// </summary>
    public override void AddViewListItems()
    {
      AddViewListItem("CALTETIXStation", "CALTETIXStation.List", "CALTETIXStation.LIST", "CALTETIXStation", DoSecurityLimits("CALTETIXStation"), DoSearchGroup("CALTETIXStation"));
    }
  }
}
