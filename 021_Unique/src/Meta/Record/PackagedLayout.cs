using System;
using System.Collections.Generic;
using Unique.Meta.Def;
using Unique.Meta.Util;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.Meta.Record
{
    /// <summary>
    /// A record layout as the client edits and shows it: the layout itself, the key of the record
    /// type (primary schema) it belongs to, and the custom UI templates its panes may use.
    /// </summary>
    public class PackagedLayout
    {
        public Layout Layout { get; set; }

        /// <summary>The metadata key of the record type (primary schema) the layout belongs to.</summary>
        public string RecordTypeKey { get; set; }

        /// <summary>The custom UI templates the layout's panes may be built from.</summary>
        public List<CustomUILayout> CustomUIList { get; private set; } = new List<CustomUILayout>();

        /// <summary>
        /// The layout stored in the row, for the record type; the row's key and caption stand
        /// where the JSON has none, and the record type where it names no schema.
        /// </summary>
        public static PackagedLayout NewFromMain(MainDTOBasic metaItem, string primarySchemaKey)
        {
            Layout layout = string.IsNullOrEmpty(metaItem?.JSONStandard) ? new Layout() : Builder.DeserializeObject<Layout>(metaItem.JSONStandard);
            if (string.IsNullOrEmpty(layout.Key))
                layout.Key = metaItem?.MetadataKey;
            if (string.IsNullOrEmpty(layout.Caption))
                layout.Caption = metaItem?.Caption;
            if (string.IsNullOrEmpty(layout.SchemaKey))
                layout.SchemaKey = primarySchemaKey;
            if (layout.Panes == null)
                layout.Panes = new System.Collections.ObjectModel.ObservableCollection<Pane>();
            return new PackagedLayout { Layout = layout, RecordTypeKey = primarySchemaKey };
        }

        /// <summary>
        /// The layout given (e.g. the table's first web layout the server sends), for the record
        /// type; the record type stands where the layout names no schema.
        /// </summary>
        public static PackagedLayout NewFromMain(Layout layout, string primarySchemaKey)
        {
            if (layout == null)
                return null;
            if (string.IsNullOrEmpty(layout.SchemaKey))
                layout.SchemaKey = primarySchemaKey;
            if (layout.Panes == null)
                layout.Panes = new System.Collections.ObjectModel.ObservableCollection<Pane>();
            return new PackagedLayout { Layout = layout, RecordTypeKey = primarySchemaKey };
        }

        /// <summary>
        /// A new, empty layout named by the user's reply, for the record type: its key is made from
        /// the name and a new GUID, so two layouts of one name stay apart.
        /// </summary>
        public static PackagedLayout CreateNew(string reply, string primarySchemaMetadataKey)
        {
            string name = Builder.CleanKey(reply ?? string.Empty);
            if (name.Length > 50)
                name = name.Substring(0, 50);
            var layout = new Layout
            {
                Key = "Layout_" + name + "_" + Guid.NewGuid().ToString("N"),
                Caption = reply,
                SchemaKey = primarySchemaMetadataKey
            };
            return new PackagedLayout { Layout = layout, RecordTypeKey = primarySchemaMetadataKey };
        }

        public void SetCustomUIList(List<CustomUILayout> customUIList)
        {
            CustomUIList = customUIList ?? new List<CustomUILayout>();
        }

        /// <summary>
        /// The layout as it is saved or exported: its SystemMetadataMain row and the association
        /// row that makes it a child of its record type's schema.
        /// </summary>
        public MetaJSONStorage CreateStorage()
        {
            MetaJSONStorage storage = MetaJSONStorage.NewInit();
            storage.AddItem(Layout);
            var link = storage.NewAssocDTO(true);
            link.ParentCategory = (byte)SystemMetadataCategory.DbSchema;
            link.ParentKey = string.IsNullOrEmpty(Layout.SchemaKey) ? RecordTypeKey : Layout.SchemaKey;
            link.ChildCategory = (byte)Layout.Category;
            link.ChildKey = Layout.Key;
            return storage;
        }
    }
}
