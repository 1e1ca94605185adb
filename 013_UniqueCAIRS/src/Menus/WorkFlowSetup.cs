/*
 * Groups work-flow menus: instead of views it overrides AddChildListItems to add six child menus;
 * the four whose code is shown here (WorkFlows, WorkFlows7, WorkCenter, WorkFlowCustomFields) set
 * ParentKey to this class's SharedMetaKey.
 */
using Unique.CAIRS.Menu ;
using Unique.Meta;
using Unique.Meta.Cairs;
using Unique.Meta.Menu;

namespace Unique.CAIRS.Menus
{
  public class WorkFlowSetup : MenuBase
  {
    public const string SharedMetaKey = "WorkFlowSetup";
    public const string SharedDbKey = "Work Flow Setup";
    public WorkFlowSetup() : base(SharedDbKey, SharedDbKey)
    {
      PrimaryTableSchemaKey = "";
      Description = "Define the work flow (path) the work order must follow to be completed within the database, this includes building work centers and time frames.";
      ControlKey = "Standard";
      ParentKey = "SystemAdmin";
    }

    public override void AddChildListItems()
    {
      // Children are added in this order; WorkFlows and WorkFlows7 sit next to each other with
      // opposite EnabledInCairs7 settings.
      AddChildListItem(new WorkFlows());
      AddChildListItem(new WorkFlows7());
      AddChildListItem(new DisabledWorkFlows());
      AddChildListItem(new WorkCenter());
      AddChildListItem(new WorkFlowCustomFields());
      AddChildListItem(new EmailTemplate());
    }
  }
}
