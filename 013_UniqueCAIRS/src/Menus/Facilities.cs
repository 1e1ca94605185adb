/*
 * Defines the Facilities menu under the cairs parent, which registers no view lists and instead
 * groups five child menus: sites, buildings, connections, network devices and the connectivity
 * report. Its primary table schema key is left empty.
 */
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class Facilities : MenuBase
    {
        public const string SharedMetaKey = "Facilities";
        public const string SharedDbKey = "Facilities";

        public Facilities()
            : base(SharedMetaKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "";

            Description = "Manage buildings, terminal, frames, and connections in terminals.";
            ControlKey = "Standard";
            ParentKey = "cairs";
        }

        /// <summary>
        /// Children are registered with the base class in this order.
        /// </summary>
        public override void AddChildListItems()
        {
            AddChildListItem(new Sites());
            AddChildListItem(new Buildings());
            AddChildListItem(new Connections());
            AddChildListItem(new NetworkDevices());
            AddChildListItem(new ConnectivityReport());
        }
    }
}
