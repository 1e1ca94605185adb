using System.Collections.Generic;
using System.Collections.ObjectModel;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.Meta.Def;

namespace Unique.Meta.Record
{
    /// <summary>
    /// A record layout (category RecordLayout): the panes a record of the schema shows, in their
    /// order. A SystemMetadataMain row stores it as JSON under its key; a SystemMetadataAssociation
    /// row with the schema as parent ties it to the schema's records.
    /// </summary>
    public class Layout : BaseMetaData
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the layout back
        /// does not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public Layout() : this(SystemMetadataCategory.RecordLayout)
        {
        }

        /// <summary>A layout stored under another category (the web layout).</summary>
        protected Layout(SystemMetadataCategory category) : base(1, category)
        {
            Panes = new ObservableCollection<Pane>();
        }

        /// <summary>The key of the schema whose records the layout shows.</summary>
        public string SchemaKey { get; set; }

        /// <summary>The panes, in the order the record shows them.</summary>
        public ObservableCollection<Pane> Panes { get; set; }
    }
}
