/*
 * Menu entry under VendorInvoicesandMedia that passes SharedDbKey to the base constructor twice
 * and registers one view over the Vendor_Media_Import_Templates schema key.
 */
using System.Collections.Generic;
using Unique.CAIRS.Menu ;
using Unique.Meta;
using Unique.Meta.Cairs;
using Unique.Meta.Menu;

namespace Unique.CAIRS.Menus
{
  public class VendorMediaTemplate : MenuBase
  {
    public const string SharedMetaKey = "VendorMediaTemplate";
    public const string SharedDbKey = "Vendor Media Template";
    public VendorMediaTemplate() : base(SharedDbKey, SharedDbKey)
    {
      PrimaryTableSchemaKey = "Vendor_Media_Import_Templates";
      Description = "Create a template to use when you import.";
      ControlKey = "Standard";
      ParentKey = "VendorInvoicesandMedia";
    }
    public override void AddViewListItems()
    {
      // The fourth argument repeats PrimaryTableSchemaKey, and the label feeds both
      // DoSecurityLimits and DoSearchGroup, so these values must change in step.
      AddViewListItem("Vendor Media Import Template", "VendorMediaImportTemplate.List", "VendorMediaImportTemplate.LIST.ListTemplateDisabled", "Vendor_Media_Import_Templates", DoSecurityLimits("Vendor Media Import Template"), DoSearchGroup("Vendor Media Import Template"));
    }
  }
}
