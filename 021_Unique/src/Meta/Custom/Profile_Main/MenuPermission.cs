/*
 * Holds one menu permission: a GUID, a menu key, and enabled and visible flags.
 */
using System;

namespace Unique.Meta.Custom.Profile_Main
{
    public class MenuPermission
    {
        public Guid GUID { get; set; }
        public string MenuKey { get; set; }
        public bool Enabled { get; set; }
        public bool Visible { get; set; }
    }
}
