// Stand-in for the outside ASI web service client library (Unique.ASI): the reply of a script run.
using System.Collections.Generic;

namespace Unique.ASI.Models
{
    /// <summary>What the script web service answers for one request.</summary>
    public class ScriptReturnData
    {
        public bool Success { get; set; }
        /// <summary>The switch's exception, serialized as JSON; empty (or "null") when there was none.</summary>
        public string SwitchException { get; set; }
        /// <summary>Named values the script returned, e.g. "SwitchDumpLocation".</summary>
        public Dictionary<string, string> ReturnDictionary { get; set; } = new Dictionary<string, string>();
    }
}
