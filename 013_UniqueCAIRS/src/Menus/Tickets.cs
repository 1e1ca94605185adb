/*
 * Registers a "Tickets" menu under "OrdersTroubles" over OrderTrouble, with EnabledInCairsDotNet
 * set to false and no view or child list overrides.
 */
namespace Unique.CAIRS.Menus
{
  public class Tickets : MenuBase
  {
    public const string SharedMetaKey = "Tickets";
    public const string SharedDbKey = "Tickets";


    public Tickets() : base("Tickets", "Tickets")
    {
      PrimaryTableSchemaKey = "OrderTrouble";
      Description = "Report on all tickets";
      ControlKey = "Standard";
      ParentKey = "OrdersTroubles";
      EnabledInCairsDotNet = false;
    }

  }
}
