/*
 * Defines a menu entry under the OfficialAccounting parent: the constructor fills its base
 * metadata, and the AddViewListItems override registers five views related to vendor invoices.
 */
using System.Collections.Generic;
using Unique.CAIRS.Menu ;
using Unique.Meta;
using Unique.Meta.Cairs;
using Unique.Meta.Menu;

namespace Unique.CAIRS.Menus
{
  public class VendorInvoicesOfficialAccounting : MenuBase
  {
    /// <summary>
    /// Both keys are public constants, but only SharedDbKey is passed to the base constructor;
    /// SharedMetaKey is not used inside this class.
    /// </summary>
    public const string SharedMetaKey = "VendorInvoicesOfficialAccounting";
    public const string SharedDbKey = "Vendor Invoices Official Accounting";
    /// <summary>
    /// Unlike the sibling menus here, the second base argument is the singular label "Vendor
    /// Invoice" rather than SharedDbKey again.
    /// </summary>
    public VendorInvoicesOfficialAccounting() : base(SharedDbKey, "Vendor Invoice")
    {
      PrimaryTableSchemaKey = "VendorInvoice";
      Description = "Manage Invoices from Vendors.";
      ControlKey = "Standard";
      ParentKey = "OfficialAccounting";
    }
    public override void AddViewListItems()
    {
      // Each call uses one label three times: as the first argument and as the input to
      // DoSecurityLimits and DoSearchGroup, so renaming a view means changing all three together.
      AddViewListItem("Vendor Invoice", "VendorInvoice.List", "Actions.VendorInvoice.LIST", "VendorInvoice", DoSecurityLimits("Vendor Invoice"), DoSearchGroup("Vendor Invoice"));
      AddViewListItem("Vendor Invoice Discrepancy Transfer History", "VendorInvoiceDiscrepancyTransferHistory.List", "VendorInvoice.LIST.VendorInvoiceDiscrepancyTransferHistory", "VendorInvoiceDiscrepancyTransferHistory", DoSecurityLimits("Vendor Invoice Discrepancy Transfer History"), DoSearchGroup("Vendor Invoice Discrepancy Transfer History"));
      AddViewListItem("Vendor Invoice File Detail", "VendorInvoiceFileDetail.List", "VendorInvoice.LIST.FileDetail", "VendorInvoiceFileDetail", DoSecurityLimits("Vendor Invoice File Detail"), DoSearchGroup("Vendor Invoice File Detail"));
      AddViewListItem( "Vendor Invoice Equipment Service Detail", "VendorInvoiceEquipmentServiceDetail.List", "VendorInvoice.LIST.ImportedChargeDetail", "VendorInvoiceEquipmentServiceDetail", DoSecurityLimits("Vendor Invoice Equipment Service Detail"), DoSearchGroup("Vendor Invoice Equipment Service Detail"));
      AddViewListItem("Vendor Invoice List", "Auto.VendorInvoicesOfficialAccounti.VendorInvoiceList.List", "VendorInvoice.LIST.Summary", "VendorInvoiceList", DoSecurityLimits("Vendor Invoice List"), DoSearchGroup("Vendor Invoice List"));
    }
  }
}
