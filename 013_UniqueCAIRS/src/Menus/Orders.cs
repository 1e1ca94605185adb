/*
 * Registers the "Orders" submenu under "OrdersTroubles" with no primary table schema key, and sets
 * EnabledInCairs7 to false.
 */
namespace Unique.CAIRS.Menus
{
  public class Orders : MenuBase
  {
    public const string SharedMetaKey = "Orders";
    public const string SharedDbKey = "Orders";

    public Orders():base("Orders", "Orders")
    {
      PrimaryTableSchemaKey = "";
      Description = "Create, modify, complete, and view work orders within the database.  This includes closed and cancelled work orders.";
      ControlKey = "SubMenu";
      ParentKey = "OrdersTroubles";
      EnabledInCairs7 = false;
    }


    /// <summary>
    /// Six child menus are added in this order, ending with OrderHistory, whose own ParentKey is
    /// "Orders".
    /// </summary>
    public override void AddChildListItems()
    {
      AddChildListItem(new MyWorkCenterOrders());
      AddChildListItem(new MyOrders());
      AddChildListItem(new MyCreatedOrders());
      AddChildListItem(new HeldOrders());
      AddChildListItem(new AllOrders());
      AddChildListItem(new OrderHistory());

    }
  }
}
