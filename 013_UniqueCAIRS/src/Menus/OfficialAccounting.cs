/*
 * Groups the official billing menus under "Accounting". The menu has no primary table schema key
 * and overrides AddChildListItems rather than AddViewListItems.
 */
namespace Unique.CAIRS.Menus
{
  public class OfficialAccounting : MenuBase
  {
    public const string SharedMetaKey = "OfficialAccounting";
    public const string SharedDbKey = "Official Accounting";


    public OfficialAccounting():base("Official Accounting", "Official Accounting")
    {
      PrimaryTableSchemaKey = "";
      Description = "Manage your official billing accounts.";
      ControlKey = "Standard";
      ParentKey = "Accounting";
    }


    /// <summary>
    /// Seven child menus are constructed and registered in this order, starting with
    /// OfficialAccounts.
    /// </summary>
    public override void AddChildListItems()
    {
      AddChildListItem(new OfficialAccounts());
      AddChildListItem(new FiscalYear());
      AddChildListItem(new keyBillingPeriod());
      AddChildListItem(new keyBillingRun());
      AddChildListItem(new ConfiguredItemByAccountOfficial());
      AddChildListItem(new CustomerCodesKey());
      AddChildListItem(new VendorInvoicesOfficialAccounting());

    }
  }
}
