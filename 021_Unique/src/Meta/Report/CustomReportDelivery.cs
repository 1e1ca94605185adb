using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.Meta.Def;

namespace Unique.Meta.Report
{
    /// <summary>
    /// A custom way of delivering a scheduled report instead of the standard e-mail to its
    /// distribution list (e.g. BillingRunCustomerCodeDelivery: one mail per customer code of a
    /// billing run). A SystemMetadataMain row of the CustomReportDelivery category stores it as
    /// JSON (JSONStandard); a report lists the keys of the options it uses in its custom settings.
    /// </summary>
    public class CustomReportDelivery : BaseMetaData
    {
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public CustomReportDelivery() : base(1, SystemMetadataCategory.CustomReportDelivery)
        {
            RelatedFieldList = new List<FieldBase>();
        }

        /// <summary>
        /// The fields the delivery reads from the report's rows (e.g. the customer code it sends
        /// by); the report must use the table of at least one of them.
        /// </summary>
        public List<FieldBase> RelatedFieldList { get; set; }

        /// <summary>The field whose table the report must include, the one the delivery splits by.</summary>
        public FieldBase KeyField { get; set; }

        /// <summary>
        /// The delivery runs on the report's own schedule; otherwise it runs when its process
        /// runs (e.g. the billing run) and the report's schedule does not apply.
        /// </summary>
        public bool UseReportSchedule { get; set; }

        /// <summary>The caption: the designer's delivery list shows the option itself.</summary>
        public override string ToString()
        {
            return Caption;
        }

        public static CustomReportDelivery DeserializeJSON(string jsonStandard)
        {
            return Util.Builder.DeserializeObject<CustomReportDelivery>(jsonStandard);
        }
    }
}
