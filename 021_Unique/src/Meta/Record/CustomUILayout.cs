using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.Meta.Def;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.Meta.Record
{
    /// <summary>
    /// A custom UI template that record layouts build their panes from (category
    /// CustomUILayout). A SystemMetadataMain row stores it as JSON under its key.
    /// </summary>
    public class CustomUILayout : BaseMetaData
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the template back
        /// does not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public CustomUILayout() : base(1, SystemMetadataCategory.CustomUILayout)
        {
        }

        /// <summary>
        /// The template stored in the row; the row's key and caption stand where the JSON has none.
        /// </summary>
        public static CustomUILayout DeserializeJSON(MainDTOBasic metaItem)
        {
            CustomUILayout layout = string.IsNullOrEmpty(metaItem.JSONStandard) ? new CustomUILayout() : Util.Builder.DeserializeObject<CustomUILayout>(metaItem.JSONStandard);
            if (string.IsNullOrEmpty(layout.Key))
                layout.Key = metaItem.MetadataKey;
            if (string.IsNullOrEmpty(layout.Caption))
                layout.Caption = metaItem.Caption;
            return layout;
        }
    }
}
