/*
 * Menu entry under WorkFlowSetup for the WorkFlows schema with no view list items of its own, with
 * EnabledInCairs7 true, EnabledInCairsDotNet false, and one custom action.
 */
using System.Collections.Generic;
using Unique.CAIRS.Menu ;
using Unique.Meta;
using Unique.Meta.Cairs;
using Unique.Meta.Menu;
using Unique.C7.Menu.Action;

namespace Unique.CAIRS.Menus
{
  public class WorkFlows7 : MenuBase
  {
    public const string SharedMetaKey = "WorkFlows7";
    public const string SharedDbKey = "Work Flows 7";
    public WorkFlows7() : base(SharedDbKey, SharedDbKey)
    {
      PrimaryTableSchemaKey = "WorkFlows";
      Description = "Define the work flow (path) the work order must follow to be completed within the database, this includes building work centers and time frames.";
      ControlKey = "Standard";
      ParentKey = "WorkFlowSetup";
      EnabledInCairsDotNet = false;
      EnabledInCairs7 = true;
      // CustomActions is set to a new list holding a single ConvertLegacyWorkFlows, created anew
      // for each menu instance.
      CustomActions = new List<CustomActionBase>() { new ConvertLegacyWorkFlows() };
    }
  }
}
