/*
 * Menu entry for the UCE_ZoneGroups schema with the Views control key and a single view whose
 * label also drives its security limits and search group.
 */
using System.Collections.Generic;
using Unique.CAIRS.Menu ;
using Unique.Meta;
using Unique.Meta.Cairs;
using Unique.Meta.Menu;

namespace Unique.CAIRS.Menus
{
  public class ZoneGroup : MenuBase
  {
    public const string SharedMetaKey = "ZoneGroup";
    public const string SharedDbKey = "Zone Group";
    public ZoneGroup() : base(SharedDbKey, SharedDbKey)
    {
      PrimaryTableSchemaKey = "UCE_ZoneGroups";
      Description = "View and edit Zone Groups dealing with call records.";
      ControlKey = "Views";
      ParentKey = "CallRecordSettigns";
    }
    public override void AddViewListItems()
    {
      // The fourth argument repeats PrimaryTableSchemaKey.
      AddViewListItem("UCE Zone Groups", "UCE_ZoneGroup.List", "UCE_ZoneGroup.LIST", "UCE_ZoneGroups", DoSecurityLimits("UCE Zone Groups"), DoSearchGroup("UCE Zone Groups"));
    }
  }
}
