namespace Unique.CAIRS.Menus
{
  public class CALTETIXProfile : MenuBase
  {
    public const string SharedMetaKey = "CALTETIXProfile";
    public const string SharedDbKey = "CALTETIXProfile";


    public CALTETIXProfile():base("CALTETIXProfile", "3C Profile")
    {
      PrimaryTableSchemaKey = "CALTETIXProfile";
      Description = "Profiles configured in the CALTETIX 3C.";
      ControlKey = "Standard";
      ParentKey = "CALTETIX";
    }


    /// <summary>
    /// The single view registered here opens CALTETIXProfile.List, filtered only by the default base
    /// search group.
    /// </summary>
    public override void AddViewListItems()
    {
      AddViewListItem("CALTETIXProfile", "CALTETIXProfile.List", "CALTETIXProfile.LIST", "CALTETIXProfile", DoSecurityLimits("CALTETIXProfile"), DoSearchGroup("CALTETIXProfile"));
    }
  }
}
