namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Parent menu for the phone system section; it has no view of its own, so
    /// PrimaryTableSchemaKey is empty.
    /// </summary>
    public class CALTETIX : MenuBase
    {
        public const string SharedMetaKey = "CALTETIX";
        public const string SharedDbKey = "CALTETIX";

        public CALTETIX() : base("CALTETIX", "CALTETIX" )
        {
            this.PrimaryTableSchemaKey = "";
            this.Description = @"Manage information for CALTETIX sets and other related data.";
            this.ControlKey = "Standard";
            this.ParentKey = "ConfiguredItem";
        }

        /// <summary>
        /// Child menus are added in this order, which is presumably the order they are listed; each
        /// child sets ParentKey "CALTETIX".
        /// </summary>
        public override void AddChildListItems()
        {
            // UM8700Mailbox has no CALTETIX prefix but is still placed under this menu.
            this.AddChildListItem(new Unique.CAIRS.Menus.UM8700Mailbox());
            this.AddChildListItem(new Unique.CAIRS.Menus.CALTETIXDevice());
            this.AddChildListItem(new Unique.CAIRS.Menus.CALTETIXStation());
            this.AddChildListItem(new Unique.CAIRS.Menus.CALTETIXAddress());
            this.AddChildListItem(new Unique.CAIRS.Menus.CALTETIXProfile());
            this.AddChildListItem(new Unique.CAIRS.Menus.CALTETIXUser());
            this.AddChildListItem(new Unique.CAIRS.Menus.CALTETIXPickupGroup());
            this.AddChildListItem(new Unique.CAIRS.Menus.CALTETIXEmergencyGroup());
            this.AddChildListItem(new Unique.CAIRS.Menus.CALTETIXTelephonyArea());
            this.AddChildListItem(new Unique.CAIRS.Menus.CALTETIXZone());
            this.AddChildListItem(new Unique.CAIRS.Menus.CALTETIXLan());
            this.AddChildListItem(new Unique.CAIRS.Menus.CALTETIXConfigFile());
        }
    }
}
