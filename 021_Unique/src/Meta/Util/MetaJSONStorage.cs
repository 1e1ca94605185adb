using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Newtonsoft.Json;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;
using AssociationDTOBasic = Unique.DTO.Table.SystemMetadataAssociation.DTOBasic;

namespace Unique.Meta.Util
{
    /// <summary>
    /// Metadata as it travels in JSON: the SystemMetadataMain rows in PrimaryList and the
    /// SystemMetadataAssociation rows in AssociationList, as in
    /// {"PrimaryList":[...],"AssociationList":[...]}.
    /// </summary>
    [Serializable]
    public class MetaJSONStorage
    {
        public List<MainDTOBasic> PrimaryList { get; set; }

        public List<AssociationDTOBasic> AssociationList { get; set; }

        /// <summary>
        /// A storage with both lists created and empty.
        /// </summary>
        public static MetaJSONStorage NewInit()
        {
            return new MetaJSONStorage
            {
                PrimaryList = new List<MainDTOBasic>(),
                AssociationList = new List<AssociationDTOBasic>()
            };
        }

        public static MetaJSONStorage DeserializeJSON(string json)
        {
            return JsonConvert.DeserializeObject<MetaJSONStorage>(json);
        }

        /// <summary>
        /// Reads every storage in the text: one object, an array of them, or several written one
        /// after the other.
        /// </summary>
        public static List<MetaJSONStorage> DeserializeToListOfJSON(string json)
        {
            var result = new List<MetaJSONStorage>();
            var serializer = new JsonSerializer();
            using (var reader = new JsonTextReader(new StringReader(json)) { SupportMultipleContent = true })
            {
                while (reader.Read())
                {
                    if (reader.TokenType == JsonToken.StartArray)
                    {
                        result.AddRange(serializer.Deserialize<List<MetaJSONStorage>>(reader));
                    }
                    else if (reader.TokenType == JsonToken.StartObject)
                    {
                        result.Add(serializer.Deserialize<MetaJSONStorage>(reader));
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// No row: the typed null a search of PrimaryList starts from before a row is found.
        /// </summary>
        public MainDTOBasic NullPrimaryDTO()
        {
            return null;
        }

        /// <summary>
        /// The PrimaryList row with the given MetadataKey (any case), or null.
        /// </summary>
        public MainDTOBasic GetItemInPrimaryList(string metadataKey)
        {
            if (PrimaryList == null) return null;
            return PrimaryList.FirstOrDefault(item => string.Equals(item.MetadataKey, metadataKey, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>
        /// Adds a SystemMetadataMain row for the item, with json (or, when empty, the item
        /// serialized) as JSONStandard. The row key is category plus key, so an item whose key is
        /// already listed in its category is not added and null is returned.
        /// </summary>
        public MainDTOBasic AddItem(BaseMetaData item, string json = "")
        {
            if (PrimaryList == null) PrimaryList = new List<MainDTOBasic>();
            byte category = (byte)item.Category;
            if (PrimaryList.Any(row => row.MetadataCategory == category && string.Equals(row.MetadataKey, item.Key, StringComparison.OrdinalIgnoreCase)))
            {
                return null;
            }

            var result = new MainDTOBasic
            {
                MetadataCategory = category,
                MetadataKey = item.Key,
                Caption = item.Caption,
                JSONStandard = string.IsNullOrEmpty(json) ? Builder.SerializeObject(item) : json,
                JSONCustom = string.Empty
            };
            PrimaryList.Add(result);
            return result;
        }

        /// <summary>
        /// Adds the rows of another storage (e.g. one category's export) to this one: its
        /// SystemMetadataMain rows whose category and key are not listed yet, and its association
        /// rows not listed yet. includeItem (null: every row) picks the main rows to take; an
        /// association is then taken only when its parent row in the other storage was picked.
        /// </summary>
        public void AppendJsonItemsFromAnotherStorageObj(MetaJSONStorage other, Func<MainDTOBasic, bool> includeItem)
        {
            if (other == null) return;
            if (PrimaryList == null) PrimaryList = new List<MainDTOBasic>();
            if (AssociationList == null) AssociationList = new List<AssociationDTOBasic>();

            var picked = new List<MainDTOBasic>();
            if (other.PrimaryList != null)
            {
                foreach (MainDTOBasic row in other.PrimaryList)
                {
                    if (row == null || (includeItem != null && !includeItem(row))) continue;
                    picked.Add(row);
                    if (PrimaryList.Any(mine => mine.MetadataCategory == row.MetadataCategory && string.Equals(mine.MetadataKey, row.MetadataKey, StringComparison.OrdinalIgnoreCase))) continue;
                    PrimaryList.Add(row);
                }
            }

            if (other.AssociationList == null) return;
            foreach (AssociationDTOBasic assoc in other.AssociationList)
            {
                if (assoc == null) continue;
                if (includeItem != null && !picked.Any(row => row.MetadataCategory == assoc.ParentCategory && string.Equals(row.MetadataKey, assoc.ParentKey, StringComparison.OrdinalIgnoreCase))) continue;
                bool listed = AssociationList.Any(mine => mine.ParentCategory == assoc.ParentCategory && mine.ChildCategory == assoc.ChildCategory
                    && string.Equals(mine.ParentKey, assoc.ParentKey, StringComparison.OrdinalIgnoreCase)
                    && string.Equals(mine.ChildKey, assoc.ChildKey, StringComparison.OrdinalIgnoreCase));
                if (!listed) AssociationList.Add(assoc);
            }
        }

        /// <summary>
        /// A new association row, added to AssociationList when addToList is true.
        /// </summary>
        public AssociationDTOBasic NewAssocDTO(bool addToList)
        {
            var result = new AssociationDTOBasic();
            if (addToList)
            {
                if (AssociationList == null) AssociationList = new List<AssociationDTOBasic>();
                AssociationList.Add(result);
            }
            return result;
        }
    }
}
