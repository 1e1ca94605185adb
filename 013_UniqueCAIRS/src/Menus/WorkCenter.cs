/*
 * Menu entry that WorkFlowSetup adds as a child, reusing its own two constants for the base name,
 * the table schema key and its single view.
 */
using System.Collections.Generic;
using Unique.CAIRS.Menu ;
using Unique.Meta;
using Unique.Meta.Cairs;
using Unique.Meta.Menu;

namespace Unique.CAIRS.Menus
{
  public class WorkCenter : MenuBase
  {
    public const string SharedMetaKey = "WorkCenter";
    public const string SharedDbKey = "Work Center";
    public WorkCenter() : base(SharedDbKey, SharedDbKey)
    {
      // The schema key is SharedMetaKey, so changing that constant also changes
      // PrimaryTableSchemaKey and the view's schema argument.
      PrimaryTableSchemaKey = SharedMetaKey;
      Description = "Components within a work order that can be restricted in the profile system and that work can be done through in a work order.";
      ControlKey = "Views";
      ParentKey = "WorkFlowSetup";
    }
    public override void AddViewListItems()
    {
      AddViewListItem(SharedDbKey, "WorkCenter.List", "WorkCenter.LIST", SharedMetaKey, DoSecurityLimits(SharedDbKey), DoSearchGroup(SharedDbKey));
    }
  }
}
