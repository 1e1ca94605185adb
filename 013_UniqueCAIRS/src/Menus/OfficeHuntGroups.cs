/*
 * Registers the "Office Hunt Groups" menu under "SetManagement", with an empty description and a
 * single view.
 */
namespace Unique.CAIRS.Menus
{
  public class OfficeHuntGroups : MenuBase
  {
    public const string SharedMetaKey = "OfficeHuntGroups";
    public const string SharedDbKey = "Office Hunt Groups";


    public OfficeHuntGroups():base("Office Hunt Groups", "Office Hunt Groups")
    {
      PrimaryTableSchemaKey = "OfficeHuntGroup";
      Description = "";
      ControlKey = "Views";
      ParentKey = "SetManagement";
    }


    public override void AddViewListItems()
    {
      // The view key is the singular "Office Hunt Group", not the plural menu key, and that
      // singular string is what DoSecurityLimits and DoSearchGroup receive.
      AddViewListItem("Office Hunt Group", "OfficeHuntGroup.List", "OfficeHuntGroup.LIST", "OfficeHuntGroup", DoSecurityLimits("Office Hunt Group"), DoSearchGroup("Office Hunt Group"));
    }
  }
}
