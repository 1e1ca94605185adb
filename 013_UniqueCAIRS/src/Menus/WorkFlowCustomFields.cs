/*
 * Menu entry for the WorkFlowCustomField schema, added as a child by WorkFlowSetup, registering
 * one list view whose security limits and search group are built from the same label.
 */
using System.Collections.Generic;
using Unique.CAIRS.Menu ;
using Unique.Meta;
using Unique.Meta.Cairs;
using Unique.Meta.Menu;

namespace Unique.CAIRS.Menus
{
  public class WorkFlowCustomFields : MenuBase
  {
    public const string SharedMetaKey = "WorkFlowCustomFields";
    public const string SharedDbKey = "Work Flow Custom Fields";
    public WorkFlowCustomFields() : base(SharedDbKey, SharedDbKey)
    {
      // The schema key is the singular WorkFlowCustomField, which is also the view's fourth
      // argument.
      PrimaryTableSchemaKey = "WorkFlowCustomField";
      Description = "Provides custom fields that can be added to a Work Center in a Work Order and filled with user-defined information.";
      ControlKey = "Standard";
      ParentKey = "WorkFlowSetup";
    }
    public override void AddViewListItems()
    {
      AddViewListItem("Work Flow Custom Field", "WorkFlowCustomField.List", "WorkFlowCustomField.LIST", "WorkFlowCustomField", DoSecurityLimits("Work Flow Custom Field"), DoSearchGroup("Work Flow Custom Field"));
    }
  }
}
