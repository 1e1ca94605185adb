/*
 * Carries a new value to apply for a profile across a list of menus, each given by key and GUID.
 */
using System.Collections.Generic;

namespace Unique.Meta.Custom.Profile_Main
{
    public class GivenMenuPack
    {
        public string ProfileGUID { get; set; }
        public List<GivenMenu> GivenMenus { get; set; }
        public string NewValue { get; set; }
    }
    
    public class GivenMenu
    {
        public string MenuKey { get; set; }
        public string GUID { get; set; }
    }
}
