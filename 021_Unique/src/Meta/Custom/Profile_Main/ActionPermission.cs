/*
 * Holds one permission row: a GUID, an action class and key, and an enabled flag.
 */
using System;

namespace Unique.Meta.Custom.Profile_Main
{
    public class ActionPermission
    {
        public Guid GUID { get; set; }
        public string ActionClass { get; set; }
        public string ActionKey { get; set; }
        public bool Enabled { get; set; }
    }
}
