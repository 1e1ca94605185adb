namespace Unique.CAIRS.Menus
{
  public class CALTETIXTelephonyArea : MenuBase
  {
    public const string SharedMetaKey = "CALTETIXTelephonyArea";
    public const string SharedDbKey = "CALTETIXTelephonyArea";


    public CALTETIXTelephonyArea():base("CALTETIXTelephonyArea", "3C Telephony Area")
    {
      PrimaryTableSchemaKey = "CALTETIXTelephonyArea";
      Description = "Telephony Areas configured in the CALTETIX 3C.";
      ControlKey = "Standard";
      ParentKey = "CALTETIX";
    }


    public override void AddViewListItems()
    {
      // The view key "CALTETIXTelephony Area" is spaced unlike the class key; both limit and search
      // lookups use that spaced form.
      AddViewListItem("CALTETIXTelephony Area", "CALTETIXTelephonyArea.List", "CALTETIXTelephonyArea.LIST", "CALTETIXTelephonyArea", DoSecurityLimits("CALTETIXTelephony Area"), DoSearchGroup("CALTETIXTelephony Area"));
    }
  }
}
