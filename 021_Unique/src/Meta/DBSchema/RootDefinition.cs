/*
 * Holds the data-dictionary definition of one schema item: its fields, table or view details,
 * relationships, display fields and behaviour flags. Definitions are built from JSON, with custom
 * fields optionally merged onto the standard ones. A field-name lookup is built lazily from
 * FieldList. The table's unique keys and foreign keys, together with custom relationships, feed
 * the key and relationship helpers, and validation is handed to SchemaValidation.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.DTO.Table.SystemMetadataMain;
using Unique.Meta.Validation;
using Unique.Utilities;
using Newtonsoft.Json;
using Unique.Meta.Package.Data;

namespace Unique.Meta.DBSchema
{
    public class RootDefinition : BaseMetaData
    {
        public List<string> OldNames { get; set; }

        /// <summary>
        /// Starts the main collections empty so callers can add to them without null checks.
        /// </summary>
        public RootDefinition() : base(1, Def.SystemMetadataCategory.Datadictionary)
        {
            FieldList = new List<FieldDefinition>();
            PrimaryDisplayFieldList = new List<string>();
            CustomRelationshipList = new List<ForeignKeyDefinition>();
            CustomRelationshipHash = new HashSet<string>();
            ActionClass = new HashSet<string>();
            AdditionalInfoForArchiving = new AdditionalArchiveInfo();
            CustomCommands = new List<CustomCommand>();
            SyncInfo = new SwitchSyncMetaProps();
        }

        /// <summary>
        /// CustomRelationshipHash guards CustomRelationshipList: a relationship is added only when
        /// its parent.child pair is new. For example, a second Orders to Lines relationship is
        /// ignored even if its fields differ. Setting the list directly bypasses this guard.
        /// </summary>
        public void AddCustomRelationship(ForeignKeyDefinition relationship)
        {
            if (CustomRelationshipHash.Add(relationship.ParentTableKey + "." + relationship.ChildTableKey))
            {
                CustomRelationshipList.Add(relationship);
            }
        }

        /// <summary>
        /// Applies the same pair check to each item, so duplicates within the input list are
        /// dropped too.
        /// </summary>
        public void AddCustomRelationshipList(List<ForeignKeyDefinition> relationships)
        {
            foreach (ForeignKeyDefinition relationship in relationships)
            {
                if (CustomRelationshipHash.Add(relationship.ParentTableKey + "." + relationship.ChildTableKey))
                {
                    CustomRelationshipList.Add(relationship);
                }
            }
        }

        /// <summary>
        /// With includeCustom false, the custom JSON is replaced by an empty string, so only
        /// standard fields load.
        /// </summary>
        public static RootDefinition DeserializeJSON(DTOBasic metaItem, bool includeCustom = false)
        {
            RootDefinition schDef;
            if (includeCustom)
            {
                schDef = DeserializeJSON(metaItem.JSONStandard, metaItem.JSONCustom);
            }
            else
            {
                schDef = DeserializeJSON(metaItem.JSONStandard, string.Empty);
            }
            return schDef;
        }

        /// <summary>
        /// Makes the same choice as the DTO overload, for the display-model metadata row.
        /// </summary>
        public static RootDefinition DeserializeJSON(Unique.Lib.Model.Display.SystemMetadataMain metaItem, bool includeCustom = false)
        {
            RootDefinition schDef;
            if (includeCustom)
            {
                schDef = DeserializeJSON(metaItem.JSONStandard, metaItem.JSONCustom);
            }
            else
            {
                schDef = DeserializeJSON(metaItem.JSONStandard, string.Empty);
            }
            return schDef;
        }

        public static RootDefinition DeserializeJSONStandard(string jsonStandard)
        {
            return DeserializeJSON(jsonStandard, string.Empty);
        }

        /// <summary>
        /// Appends custom fields after the standard fields and marks them IsCustomField. A custom
        /// field whose name already appears among the standard fields is skipped, so the standard
        /// definition wins.
        /// </summary>
        private static RootDefinition DeserializeJSON(string jsonstandard, string jsonCustom)
        {
            RootDefinition schDef = JsonConvert.DeserializeObject<RootDefinition>(jsonstandard);
            if (!string.IsNullOrEmpty(jsonCustom))
            {
                HashSet<string> standardFields = LoopStandardFields(schDef.FieldList);

                //Deserialize the custom field jsons and attach the custom fields to our metadata level. 
                CustomSchemaItem customItems = JsonConvert.DeserializeObject<CustomSchemaItem>(jsonCustom);
                foreach (FieldDefinition customField in customItems.FieldList)
                {
                    //if this custom field has been manually added as a standard field, just ignore this field
                    if (standardFields.Contains(customField.Name))
                        continue;

                    customField.IsCustomField = true;
                    schDef.FieldList.Add(customField);
                }
            }
            return schDef;
        }

        /// <summary>
        /// Collects the standard field names once, before the merge loop, so each custom name is
        /// checked against the standard list only.
        /// </summary>
        private static HashSet<string> LoopStandardFields(List<FieldDefinition> fields)
        {
            HashSet<string> standardFields = new HashSet<string>();
            foreach (FieldDefinition field in fields)
            {
                standardFields.Add(field.Name);
            }
            return standardFields;
        }

        public List<FieldDefinition> FieldList { get; set; }

        private FieldLookupManager m_lookupManager;
        /// <summary>
        /// The lookup is built on the first call from the current FieldList and reused afterwards.
        /// Fields added to FieldList later are missing from it.
        /// </summary>
        public FieldLookupManager GetFieldLookup()
        {
            if (m_lookupManager == null)
            {
                m_lookupManager = new FieldLookupManager(this);
            }
            return m_lookupManager;
        }

        public TableDefinition Table;
        public ViewDefinition View;

        /// <summary>
        /// Picks a single-field unique key on GUID when one exists, otherwise the first unique key.
        /// For example, keys [Code], [GUID] return [GUID], and keys [Code], [Name, Type] return
        /// [Code]. Throws when there is no table or the table has no unique keys.
        /// </summary>
        public UniqueKeyDefinition GetLookupKey()
        {
            if (Table == null)
                throw new ApplicationException("Schema does not contain a unique key definition.  Key = " + Key);

            //Try to use the GUID field as the lookup key if it exists.
            UniqueKeyDefinition uniqueKeyDef = null;
            foreach (UniqueKeyDefinition item in Table.UniqueKeyList)
            {
                if (item.FieldList.Count() == 1 && item?.FieldList?.First()?.FieldName == "GUID")
                {
                    uniqueKeyDef = item;
                    break;
                }

                if (uniqueKeyDef == null)
                {
                    uniqueKeyDef = item;
                }
            }
            if (uniqueKeyDef == null)
            {
                throw new ApplicationException("No unique key was found for schema.  Key = " + Key);
            }
            return uniqueKeyDef;
        }

        public List<ForeignKeyDefinition> CustomRelationshipList { get; set; }

        /// <summary>
        /// Returns a new list with the table's foreign keys first and custom relationships after. A
        /// definition with no table contributes only custom relationships, and the capacity is
        /// sized for both counts.
        /// </summary>
        public List<ForeignKeyDefinition> GetAllRelationships()
        {
            List<ForeignKeyDefinition> foreignKeys = new List<ForeignKeyDefinition>(CustomRelationshipList.Count +
                                                                                    (Table?.ForeignKeyList?.Count ?? 0));
            if (Table != null)
                foreignKeys.AddRange(Table.ForeignKeyList);

            if (CustomRelationshipList.Any())
                foreignKeys.AddRange(CustomRelationshipList);

            return foreignKeys;
        }

        public List<string> PrimaryDisplayFieldList { get; set; }

        /// <summary>
        ///     Get the first display field of this metadata object.  If no 
        ///     display fields exist, then find the first string type of field
        ///     from the Field List.
        /// </summary>
        public List<string> ResolveDisplayFieldList()
        {
            if (PrimaryDisplayFieldList == null)
            {
                PrimaryDisplayFieldList = new List<string>();
            }
            if (!PrimaryDisplayFieldList.Any())
            {
                foreach (FieldDefinition field in FieldList)
                {
                    if (field.DataType == typeof(string).Name)
                    {
                        PrimaryDisplayFieldList.Add(field.Name);
                        break;
                    }
                }
            }
            return PrimaryDisplayFieldList;
        }

        public object DefaultSortFieldList()
        {
            return null;
        }

        /// <summary>
        /// Prefixes the base text with Table: or View:, checking Table first.
        /// </summary>
        public override string ToString()
        {
            if (Table != null)
            {
                return "Table: " + base.ToString();
            }
            if (View != null)
            {
                return "View: " + base.ToString();
            }
            return base.ToString();
        }

        /// <summary>
        /// Holds pair keys in the form ParentTableKey.ChildTableKey, kept in step with
        /// CustomRelationshipList by the Add methods.
        /// </summary>
        public HashSet<string> CustomRelationshipHash { get; set; }

        public int MaxMiscField { get; set; }

        public HashSet<string> ActionClass { get; set; }
        public bool AlwaysAllowRead { get; set; }

        public bool AllowCustomFields { get; set; }

        public SwitchSyncMetaProps SyncInfo { get; set; }

        public AdditionalArchiveInfo AdditionalInfoForArchiving { get; set; }

        public List<CustomControlRelationship> CustomControlList { get; set; }

        public List<CustomCommand> CustomCommands { get; set; }

        public bool AllowNewFromReport { get; set; }

        public bool AllowDeleteFromReport { get; set; }

        public bool AllowWorkOrderAttachment { get; set; }

        public bool AllowRawCollection { get; set; }

        /// <summary>
        /// Runs validation against the existing schema carried in the parameters and returns the
        /// MetaTable it produces.
        /// </summary>
        public override MetaTable ValidateMetadata(ValidationParams passedParams)
        {
            SchemaValidation validate = new SchemaValidation(passedParams.ExistingSchema);
            MetaTable table = validate.ValidateMetadataItem(passedParams);

            return table;
        }
    }
}
