using System;
using System.Collections.Generic;

namespace Unique.Framework.SystemSetting.Remedy
{
    /// <summary>
    /// One method a Remedy interface's web service offers: its name and its input and output
    /// parameters, each keyed by parameter name with the parameter's type name as value. The
    /// Remedy interface screens list the parameter names as the fields a CAIRS field can be mapped
    /// to.
    /// </summary>
    [Serializable]
    public class WebServiceCall
    {
        public WebServiceCall()
        {
            InputParameters = new Dictionary<string, string>();
            OutputParameters = new Dictionary<string, string>();
        }

        public WebServiceCall(string callName) : this()
        {
            CallName = callName;
        }

        public string CallName { get; set; }

        public Dictionary<string, string> InputParameters { get; set; }

        public Dictionary<string, string> OutputParameters { get; set; }

        public override string ToString()
        {
            return CallName;
        }
    }
}
