using System.Collections.Generic;
using Unique.C7.Menu.Action;
using Unique.Meta.Def;

namespace Unique.Meta.Menu
{
    /// <summary>
    /// A menu as metadata: Key is the cleaned key, DBKey the raw one; the menu holds its child
    /// menus by key and its views. SystemSettingsVisibility shows the menu only when each named
    /// system setting has one of the listed values.
    /// </summary>
    public class StandardMenuItem : BaseMetaData
    {
        public StandardMenuItem() : base(1, SystemMetadataCategory.Menu)
        {
            ViewList = new List<MenuView>();
            ChildMenuList = new List<string>();
            SystemSettingsVisibility = new Dictionary<string, List<string>>();
            CustomActions = new List<CustomActionBase>();
        }

        public string DBKey { get; set; }
        public string ParentKey { get; set; }
        public string PrimaryTableSchemaKey { get; set; }
        public string ControlKey { get; set; }
        public string DefaultCaption { get; set; }
        public string Description { get; set; }
        public bool EnabledInCairs7 { get; set; }
        public bool EnabledInCairsDotNet { get; set; }
        public Dictionary<string, List<string>> SystemSettingsVisibility { get; set; }
        public List<MenuView> ViewList { get; set; }
        public List<string> ChildMenuList { get; set; }
        public List<CustomActionBase> CustomActions { get; set; }
    }
}
