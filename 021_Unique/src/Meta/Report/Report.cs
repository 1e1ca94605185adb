using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.Meta.Def;

namespace Unique.Meta.Report
{
    /// <summary>
    /// The standard definition of a report: the fields it shows. A SystemMetadataMain row of the
    /// Report category stores it as JSON (JSONStandard) under its key.
    /// </summary>
    public class Report : BaseMetaData
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the report back
        /// (e.g. RemoveCustomSchema) does not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public Report() : base(1, SystemMetadataCategory.Report)
        {
            DisplayFieldList = new List<DisplayField>();
        }

        /// <summary>The fields the report shows, in their order.</summary>
        public List<DisplayField> DisplayFieldList { get; set; }

        public static Report DeserializeJSON(string jsonStandard)
        {
            return Util.Builder.DeserializeObject<Report>(jsonStandard);
        }
    }
}
