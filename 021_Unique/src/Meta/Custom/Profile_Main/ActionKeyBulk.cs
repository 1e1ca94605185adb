/*
 * Holds the enabled flag of one action key, identified by a GUID.
 */
using System;

namespace Unique.Meta.Custom.Profile_Main
{
    public class ActionKeyBulk
    {
        public Guid GUID { get; set; }
        public string ActionKey { get; set; }
        public bool Enabled { get; set; }
    }
}
