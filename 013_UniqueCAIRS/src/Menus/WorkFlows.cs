/*
 * Menu entry under WorkFlowSetup for the WorkFlowMain schema, with EnabledInCairs7 set to false
 * and two list views.
 */
using System.Collections.Generic;
using Unique.CAIRS.Menu ;
using Unique.Meta;
using Unique.Meta.Cairs;
using Unique.Meta.Menu;

namespace Unique.CAIRS.Menus
{
  public class WorkFlows : MenuBase
  {
    public const string SharedMetaKey = "WorkFlows";
    public const string SharedDbKey = "Work Flows";
    public WorkFlows() : base(SharedDbKey, SharedDbKey)
    {
      PrimaryTableSchemaKey = "WorkFlowMain";
      Description = "";
      ControlKey = "Standard";
      ParentKey = "WorkFlowSetup";
      // WorkFlows7 sets this flag to true and EnabledInCairsDotNet to false, so the two menus are
      // configured as counterparts.
      EnabledInCairs7 = false;
    }
    public override void AddViewListItems()
    {
      // Both views hang off WorkFlowMain: the time frame view's action key is
      // WorkFlowMain.LIST.TimeFrames.
      AddViewListItem("Work Flow Time Frame", "Auto.WorkFlows.WorkFlowTimeFrame.List", "WorkFlowMain.LIST.TimeFrames", "WorkFlowTimeFrame", DoSecurityLimits("Work Flow Time Frame"), DoSearchGroup("Work Flow Time Frame"));
      AddViewListItem("Work Flow Main", "WorkFlowMain.List", "WorkFlowMain.LIST", "WorkFlowMain", DoSecurityLimits("Work Flow Main"), DoSearchGroup("Work Flow Main"));
    }
  }
}
