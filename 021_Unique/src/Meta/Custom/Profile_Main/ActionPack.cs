/*
 * Holds one action change for a profile, all as strings: the row GUID, the action name, and the
 * new and old values. The constructor only copies its arguments into the properties.
 */
using System;

namespace Unique.Meta.Custom.Profile_Main
{
    public class ActionPack
    {
        public ActionPack(string GUID, string Action, string ProfileGUID, string NewValue, string OldValue)
        {
            this.Action = Action;
            this.ProfileGUID = ProfileGUID;
            this.GUID = GUID;
            this.NewValue = NewValue;
            this.OldValue = OldValue;
        }

        public string Action { get; set; }
        public string ProfileGUID { get; set; }
        public string GUID { get; set; }
        public string NewValue { get; set; }
        public string OldValue { get; set; }
    }
}
