/*
 * Carries a new value for one action class of one profile.
 */
using System;

namespace Unique.Meta.Custom.Profile_Main
{
    public class ActionClassPack
    {
        public string ActionClass { get; set; }
        public string NewValue { get; set; }
        public Guid ProfileGUID { get; set; }
    }
}
