using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.Framework.Scheduling.Model;

namespace Unique.Meta.Report
{
    /// <summary>
    /// The settings of a report that are kept apart from its standard definition, in the
    /// SystemMetadataMain row's JSONCustom.
    /// </summary>
    public class CustomConfig
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the settings back
        /// (e.g. RemoveCustomSchema) does not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public string EmailSubject { get; set; }

        public string EmailBody { get; set; }

        /// <summary>Who receives the report when it is distributed.</summary>
        public List<DistributionMember> DistributionList { get; set; }

        /// <summary>The keys of the custom delivery options (CustomReportDelivery) chosen for the report.</summary>
        public HashSet<string> SelectedCustomDeliveryOptions { get; set; }

        /// <summary>When the report is run for distribution.</summary>
        public ScheduleModel Schedule { get; set; }

        public static CustomConfig DeserializeJSON(string jsonCustom)
        {
            return string.IsNullOrEmpty(jsonCustom) ? new CustomConfig() : Util.Builder.DeserializeObject<CustomConfig>(jsonCustom);
        }
    }
}
