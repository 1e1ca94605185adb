using System.Collections.Generic;
using Unique.Meta.DBSchema;
using Unique.Meta.Report;

namespace Unique.Framework.MetaAssoc
{
    /// <summary>
    /// The custom report delivery options the program offers in the report designer
    /// (CustomConfig.SelectedCustomDeliveryOptions holds their keys), as the metadata tool writes
    /// them: the billing run's delivery by customer code, one mail per customer code of the run to
    /// the code's own recipients (CustomerCodeEmailSendTo), sent when the billing run runs.
    /// </summary>
    public class DeliveryOptionsDefinition
    {
        public const string BillingCustomerCodeTable = "BillingCustomerCode";

        /// <param name="schemaDict">The schema metadata of the same generation pass, by key (may be null).</param>
        public DeliveryOptionsDefinition(Dictionary<string, RootDefinition> schemaDict)
        {
            FieldBase customerCode = SchemaFieldReference.GetField(schemaDict, BillingCustomerCodeTable, "GUID");

            BillingRunCustomerCodeDelivery = new CustomReportDelivery
            {
                Key = "BillingRunCustomerCodeDelivery",
                Caption = "Billing Run - Deliver by Customer Code",
                KeyField = customerCode,
                UseReportSchedule = false
            };
            BillingRunCustomerCodeDelivery.RelatedFieldList.Add(customerCode);

            DefinitionList = new List<CustomReportDelivery> { BillingRunCustomerCodeDelivery };
        }

        public CustomReportDelivery BillingRunCustomerCodeDelivery { get; private set; }

        public List<CustomReportDelivery> DefinitionList { get; private set; }
    }
}
