using System.Collections.Generic;
using Unique.Meta.DBSchema;
using Unique.Meta.Report;
using SubscriberMainDef = Unique.DTO.Table.SubscriberMain.SchemaDef;

namespace Unique.Framework.MetaAssoc
{
    /// <summary>
    /// The systems outside the program that list and run reports, as the metadata tool writes
    /// them: the Subscriber Portal, which runs a report for the subscriber logged in to it, so a
    /// report offered there must hold the subscriber's GUID, and the portal (not the user) gives
    /// its value.
    /// </summary>
    public class ExternalIntegrationDefinition
    {
        /// <param name="schemaDict">The schema metadata of the same generation pass, by key (may be null).</param>
        public ExternalIntegrationDefinition(Dictionary<string, RootDefinition> schemaDict)
        {
            SubscriberPortal = new ExternalReportIntegration
            {
                Key = "SubscriberPortal",
                Caption = "Subscriber Portal"
            };
            SubscriberPortal.InputDefinitionList.Add(new CustomInputDefinition
            {
                RelatedField = SchemaFieldReference.GetField(schemaDict, SubscriberMainDef.TableOrViewName, SubscriberMainDef.FdGUID),
                DropdownTableName = SubscriberMainDef.TableOrViewName,
                Setting = CustomInputSetting.Required,
                IsParentFilter = true,
                ExcludeFromUIFilter = true
            });

            DefinitionList = new List<ExternalReportIntegration> { SubscriberPortal };
        }

        public ExternalReportIntegration SubscriberPortal { get; private set; }

        public List<ExternalReportIntegration> DefinitionList { get; private set; }
    }
}
