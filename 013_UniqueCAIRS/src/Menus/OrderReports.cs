/*
 * Registers a "Reports" submenu under "OrdersTroubles" with no primary table schema key, and sets
 * EnabledInCairs7 to false.
 */
namespace Unique.CAIRS.Menus
{
  public class OrderReports : MenuBase
  {
    public const string SharedMetaKey = "OrderReports";
    public const string SharedDbKey = "Order Reports";


    public OrderReports():base("Order Reports", "Reports")
    {
      PrimaryTableSchemaKey = "";
      Description = "Report on orders and troubles within the database.  This includes opened, closed and cancelled work orders.";
      ControlKey = "SubMenu";
      ParentKey = "OrdersTroubles";
      EnabledInCairs7 = false;
    }


    /// <summary>
    /// Four order and trouble report child menus are constructed and added in this order.
    /// </summary>
    public override void AddChildListItems()
    {
      AddChildListItem(new AllOrdersandTroubles());
      AddChildListItem(new AllOrdersandTroublesByDirectory());
      AddChildListItem(new AllOrdersandTroublesByCircuit());
      AddChildListItem(new AllPortalrequests());

    }
  }
}
