using Unique.Meta.Def;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.Meta.Record
{
    /// <summary>
    /// The web layout of a table's records (category CairsWebLayout): a record layout (schema key
    /// and panes) as the web shows it. A SystemMetadataMain row stores it as JSON under its key; a
    /// SystemMetadataAssociation row whose parent key is the table's schema key ties it to the
    /// table. Index orders the layouts of one table: the lowest comes first and is the one a
    /// record opens with (the client packages it as its current layout).
    /// </summary>
    public class CairsWebLayout : Layout
    {
        public CairsWebLayout() : base(SystemMetadataCategory.CairsWebLayout)
        {
        }

        /// <summary>The place of the layout among the layouts of its table (lowest first).</summary>
        public int Index { get; set; }

        public static CairsWebLayout DeserializeJSON(string jsonStandard)
        {
            return Util.Builder.DeserializeObject<CairsWebLayout>(jsonStandard);
        }

        /// <summary>
        /// The layout stored in the row; the row's key and caption stand where the JSON has none.
        /// </summary>
        public static CairsWebLayout DeserializeJSON(MainDTOBasic metaItem)
        {
            CairsWebLayout layout = string.IsNullOrEmpty(metaItem.JSONStandard) ? new CairsWebLayout() : DeserializeJSON(metaItem.JSONStandard);
            if (string.IsNullOrEmpty(layout.Key))
                layout.Key = metaItem.MetadataKey;
            if (string.IsNullOrEmpty(layout.Caption))
                layout.Caption = metaItem.Caption;
            return layout;
        }
    }
}
