/*
 * Carries a connection Guid, an int begin/end pair, four flags and three strings as settable
 * properties, with no logic.
 */
using System;

namespace Unique.Meta.Custom.ConnectionPath
{
    public class CreatePairRangePack
    {
        public Guid connectionGuid { get; set; }
        /// <summary>
        /// Nothing checks begin against end, so any two ints are accepted.
        /// </summary>
        public int begin { get; set; }
        public int end { get; set; }
        public bool reserved { get; set; }
        public bool working { get; set; }
        public bool protect { get; set; }
        public bool loaded { get; set; }
        public string misc1 { get; set; }
        public string misc2 { get; set; }
        public string info { get; set; }
    }
}
