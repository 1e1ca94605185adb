/*
 * Carries a new value for one action key of a profile, applied across the listed action classes.
 */
using System;
using System.Collections.Generic;

namespace Unique.Meta.Custom.Profile_Main
{
    public class ActionKeyPack
    {
        public string ActionKey { get; set; }
        public Guid ProfileGUID { get; set; }
        public List<string> ActionClassList { get; set; }
        public string NewValue { get; set; }
    }
}
