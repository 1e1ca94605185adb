/*
 * Embedded table metadata for the schema tool: each subclass pairs a table name with a JSON
 * document describing that table, and the base method checks the database for the table before
 * using the JSON. When SimpleStatic.TableExists reports the table absent, the JSON is parsed into
 * a MetaJSONStorage; when it is present, the JSON is never read. Each JSON document has a
 * PrimaryList holding one entry and an empty AssociationList. The entry's JSONStandard value is
 * itself a JSON document stored as a string, listing foreign keys, unique keys, fields, custom
 * relationships, version, category, key and caption.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using Unique.Meta.Common;
using Unique.Meta.Util;

namespace Unique.Meta.DBTool
{
    /// <summary>
    /// Base for tables described by embedded metadata. A subclass supplies the name used for the
    /// existence check and the serialized definition, and the base method uses both together, so
    /// the two must describe the same table.
    /// </summary>
    public abstract class PendingMetaTable
    {
        /// <summary>
        /// Passed unchanged to SimpleStatic.TableExists. TdmToVoipAssociationItems returns its name
        /// in square brackets, while the other subclasses return a bare name.
        /// </summary>
        public abstract string TableName { get; }
        /// <summary>
        /// Each PrimaryList entry carries MetadataCategory, MetadataKey, Caption, JSONStandard,
        /// JSONCustom and VersionStamp. In all four subclasses the values are category 1, an empty
        /// JSONCustom and VersionStamp 0, and the inner definition has Version 1 and Category 1.
        /// </summary>
        public abstract string JsonData { get; }

        /// <summary>
        /// The existence check runs first, and JsonData is read and parsed only when TableExists
        /// returns false. A malformed JsonData therefore only fails for a table that is missing
        /// from the database.
        /// </summary>
        internal void BuildTableDataIfMissingFromDb(List<NewTableBuild> newTableList)
        {
            var db = new DbUtil();

            //Check if exists in db
            if(SimpleStatic.TableExists(TableName) == false)
            {
                // There are two levels of escaping. In the C# literal, \" becomes " in the outer
                // JSON, and \\\" becomes \" there. For example, \\\"Table\\\" in source is
                // \"Table\" in the outer document and "Table" once the JSONStandard string value
                // is read. DeserializeJSON receives the outer document, in which the table
                // definition is the string value of JSONStandard.
                MetaJSONStorage metaStorage = MetaJSONStorage.DeserializeJSON(JsonData);
            }
        }
    }

    /// <summary>
    /// Metadata for the pending association table. It has four required columns: ParentCategory and
    /// ChildCategory (Byte) and ParentKey and ChildKey (String, MaxLength 150). All four form the
    /// clustered primary key in the order parent category, parent key, child category, child key.
    /// It has no foreign keys or extra indexes.
    /// </summary>
    public class PendingTableMetaAssociation : PendingMetaTable
    {
        /// <summary>
        /// Must match MetadataKey, the inner Key and the primary key's TableKey in JsonData.
        /// Renaming the table means changing all of them.
        /// </summary>
        public override string TableName => "SystemMetadataAssociationPending";

        /// <summary>
        /// The pieces are joined with + and no separators, so a split can fall inside a value. The
        /// outer Caption here is spread over three pieces that join to "System Metadata Association
        /// Pending".
        /// </summary>
        public override string JsonData => "{\"PrimaryList\":[{\"MetadataCategory\":1,\"MetadataKey\":\"SystemMetadataAssociationPending\",\"Caption\":\"" +
                                            "System Metadata" +
                                            " Association Pending\",\"JSONStandard\":\"{\\\"Table\\\":{\\\"ForeignKeyList\\\":[],\\\"UniqueKeyList\\\":" +
                                            "[{\\\"IsPrimaryKey\\\":true,\\\"IndexName\\\":\\\"PK_SseMtdtAscainednaetaeoyPrnKyCidaeoyCide\\\",\\\"TableKey\\\":" +
                                            "\\\"SystemMetadataAssociationPending\\\",\\\"FieldList\\\":[{\\\"FieldName\\\":\\\"ParentCategory\\\",\\\"IsDescending\\\":false}," +
                                            "{\\\"FieldName\\\":\\\"ParentKey\\\",\\\"IsDescending\\\":false},{\\\"FieldName\\\":\\\"ChildCategory\\\",\\\"IsDescending\\\":false}," +
                                            "{\\\"FieldName\\\":\\\"ChildKey\\\",\\\"IsDescending\\\":false}],\\\"IgnoreNulls\\\":false,\\\"FileGroup\\\":\\\"\\\"," +
                                            "\\\"IsClustered\\\":true}],\\\"IndexList\\\":[]},\\\"View\\\":null,\\\"FieldList\\\":[{\\\"Name\\\":\\\"ParentCategory\\\"," +
                                            "\\\"DataType\\\":\\\"Byte\\\",\\\"MaxLength\\\":0,\\\"TranslationKey\\\":null,\\\"Required\\\":true}," +
                                            "{\\\"Name\\\":\\\"ParentKey\\\",\\\"DataType\\\":\\\"String\\\",\\\"MaxLength\\\":150,\\\"TranslationKey\\\":null," +
                                            "\\\"Required\\\":true},{\\\"Name\\\":\\\"ChildCategory\\\",\\\"DataType\\\":\\\"Byte\\\",\\\"MaxLength\\\":0," +
                                            "\\\"TranslationKey\\\":null,\\\"Required\\\":true},{\\\"Name\\\":\\\"ChildKey\\\",\\\"DataType\\\":\\\"String\\\"," +
                                            "\\\"MaxLength\\\":150,\\\"TranslationKey\\\":null,\\\"Required\\\":true}],\\\"CustomRelationshipList\\\":[]," +
                                            "\\\"PrimaryDisplayFieldList\\\":[],\\\"Version\\\":1,\\\"Category\\\":1,\\\"Key\\\":\\\"SystemMetadataAssociationPending\\\"," +
                                            "\\\"Caption\\\":\\\"System Metadata Association Pending\\\"}\",\"JSONCustom\":\"\",\"VersionStamp\":0}],\"AssociationList\":[]}";
    }

    /// <summary>
    /// Metadata for the pending main table. Its fields are MetadataCategory (Byte, translated
    /// through UniqueMetaDefSystemMetadataCategory), MetadataKey (String, 150), Caption (String,
    /// 250), JSONStandard and JSONCustom (String, MaxLength 0). JSONCustom is the only field not
    /// marked Required. The clustered primary key is MetadataCategory then MetadataKey. These
    /// columns have the same names as the keys of each PrimaryList entry in these JSON documents.
    /// </summary>
    public class PendingTableMetaMain : PendingMetaTable
    {
        public override string TableName => "SystemMetadataMainPending";

        /// <summary>
        /// The primary key name spells out the table and both key columns. Changing a key column in
        /// FieldList also means changing the UniqueKeyList entry that refers to it by FieldName.
        /// </summary>
        public override string JsonData => "{\"PrimaryList\":[{\"MetadataCategory\":1,\"MetadataKey\":\"SystemMetadataMainPending\",\"Caption\":\"System Metadata" +
                                            " Main Pending\",\"JSONStandard\":\"{\\\"Table\\\":{\\\"ForeignKeyList\\\":[],\\\"UniqueKeyList\\\":" +
                                            "[{\\\"IsPrimaryKey\\\":true,\\\"IndexName\\\":\\\"PK_SystemMetadataMainPending_MetadataCategory_MetadataKey" +
                                            "\\\",\\\"TableKey\\\":\\\"SystemMetadataMainPending\\\",\\\"FieldList\\\":[{\\\"FieldName\\\":\\\"MetadataCategory" +
                                            "\\\",\\\"IsDescending\\\":false},{\\\"FieldName\\\":\\\"MetadataKey\\\",\\\"IsDescending\\\":false}],\\\"IgnoreNulls" +
                                            "\\\":false,\\\"FileGroup\\\":\\\"\\\",\\\"IsClustered\\\":true}],\\\"IndexList\\\":[]},\\\"View\\\":null,\\\"FieldList" +
                                            "\\\":[{\\\"Name\\\":\\\"MetadataCategory\\\",\\\"DataType\\\":\\\"Byte\\\",\\\"MaxLength\\\":0,\\\"TranslationKey\\\":" +
                                            "\\\"UniqueMetaDefSystemMetadataCategory\\\",\\\"Required\\\":true},{\\\"Name\\\":\\\"MetadataKey\\\",\\\"DataType\\\":" +
                                            "\\\"String\\\",\\\"MaxLength\\\":150,\\\"TranslationKey\\\":null,\\\"Required\\\":true},{\\\"Name\\\":\\\"Caption\\\"," +
                                            "\\\"DataType\\\":\\\"String\\\",\\\"MaxLength\\\":250,\\\"TranslationKey\\\":null,\\\"Required\\\":true},{\\\"Name\\\":" +
                                            "\\\"JSONStandard\\\",\\\"DataType\\\":\\\"String\\\",\\\"MaxLength\\\":0,\\\"TranslationKey\\\":null,\\\"Required\\\":" +
                                            "true},{\\\"Name\\\":\\\"JSONCustom\\\",\\\"DataType\\\":\\\"String\\\",\\\"MaxLength\\\":0,\\\"TranslationKey\\\":null," +
                                            "\\\"Required\\\":false}],\\\"CustomRelationshipList\\\":[],\\\"PrimaryDisplayFieldList\\\":[],\\\"Version\\\":1," +
                                            "\\\"Category\\\":1,\\\"Key\\\":\\\"SystemMetadataMainPending\\\",\\\"Caption\\\":\\\"System Metadata Main Pending" +
                                            "\\\"}\",\"JSONCustom\":\"\",\"VersionStamp\":0}],\"AssociationList\":[]}";
    }

    /// <summary>
    /// Metadata for the association header table. GUID is the clustered primary key, and
    /// Association_Set (String, 250) has its own unique key. From_SwitchGuid and To_SwitchGuid are
    /// required Guids, each pointing at Switch.GUID through a separate foreign key. LookupMainGuid
    /// is an optional Guid pointing at TDMToVoipLookupMain.GUID. Every UpdateRule and DeleteRule is
    /// 0.
    /// </summary>
    public class TdmToVoipAssociationMain : PendingMetaTable
    {
        /// <summary>
        /// Its foreign keys name Switch and TDMToVoipLookupMain as parent tables. Creating this
        /// table from the metadata therefore needs those tables to exist first.
        /// </summary>
        public override string TableName => "TDMToVoipAssociationMain";

        /// <summary>
        /// CustomRelationshipList records the link from
        /// TDMToVoipAssociationItems.TDMToVoipAssociationMainGuid back to this table's GUID. It
        /// uses the same constraint name that the items metadata declares as its foreign key, so
        /// the two strings have to stay in step.
        /// </summary>
        public override string JsonData => "{\"PrimaryList\":[{\"MetadataCategory\":1,\"MetadataKey\":\"TDMToVoipAssociationMain\",\"Caption\":\"TDMTo" +
                                           " Voip Association Main\",\"JSONStandard\":\"{\\\"Table\\\":{\\\"ForeignKeyList\\\":[{\\\"ConstraintName\\\":" +
                                           "\\\"FK_TDMToVoipAssociationMain_Switch_To_SwitchGuid\\\",\\\"UpdateRule\\\":0,\\\"DeleteRule\\\":0," +
                                           "\\\"ParentTableKey\\\":\\\"Switch\\\",\\\"ChildTableKey\\\":\\\"TDMToVoipAssociationMain\\\",\\\"ParentFieldList\\\":" +
                                           "[\\\"GUID\\\"],\\\"ChildFieldList\\\":[\\\"To_SwitchGuid\\\"]},{\\\"ConstraintName\\\":" +
                                           "\\\"FK_TDMToVoipAssociationMain_Switch_From_SwitchGuid\\\",\\\"UpdateRule\\\":0,\\\"DeleteRule\\\":0," +
                                           "\\\"ParentTableKey\\\":\\\"Switch\\\",\\\"ChildTableKey\\\":\\\"TDMToVoipAssociationMain\\\",\\\"ParentFieldList\\\":" +
                                           "[\\\"GUID\\\"],\\\"ChildFieldList\\\":[\\\"From_SwitchGuid\\\"]},{\\\"ConstraintName\\\":\\\"FK_TDMToVoipAssociationMain_TDMToVoipLookupMain_LookupMainGuid" +
                                           "\\\",\\\"UpdateRule\\\":0,\\\"DeleteRule\\\":0,\\\"ParentTableKey\\\":\\\"TDMToVoipLookupMain\\\",\\\"ChildTableKey" +
                                           "\\\":\\\"TDMToVoipAssociationMain\\\",\\\"ParentFieldList\\\":[\\\"GUID\\\"],\\\"ChildFieldList\\\":[\\\"LookupMainGuid\\\"]}]," +
                                           "\\\"UniqueKeyList\\\":[{\\\"IsPrimaryKey\\\":true,\\\"IndexName\\\":\\\"PK_TDMToVoipAssociationMain_GUID" +
                                           "\\\",\\\"TableKey\\\":\\\"TDMToVoipAssociationMain\\\",\\\"FieldList\\\":[{\\\"FieldName\\\":\\\"GUID\\\",\\\"IsDescending" +
                                           "\\\":false}],\\\"IgnoreNulls\\\":false,\\\"FileGroup\\\":\\\"\\\",\\\"IsClustered\\\":true},{\\\"IsPrimaryKey\\\":false,\\\"IndexName" +
                                           "\\\":\\\"UK_TDMToVoipAssociationMain_Association_Set\\\",\\\"TableKey\\\":\\\"TDMToVoipAssociationMain\\\",\\\"FieldList" +
                                           "\\\":[{\\\"FieldName\\\":\\\"Association_Set\\\",\\\"IsDescending\\\":false}],\\\"IgnoreNulls\\\":false,\\\"FileGroup\\\":\\\"\\\"," +
                                           "\\\"IsClustered\\\":false}],\\\"IndexList\\\":[]},\\\"View\\\":null,\\\"FieldList\\\":[{\\\"Name\\\":\\\"GUID\\\",\\\"DataType\\\":\\\"Guid" +
                                           "\\\",\\\"MaxLength\\\":0,\\\"TranslationKey\\\":null,\\\"Required\\\":true},{\\\"Name\\\":\\\"Association_Set\\\",\\\"DataType\\\":\\\"String" +
                                           "\\\",\\\"MaxLength\\\":250,\\\"TranslationKey\\\":null,\\\"Required\\\":true},{\\\"Name\\\":\\\"From_SwitchGuid\\\",\\\"DataType\\\":\\\"Guid" +
                                           "\\\",\\\"MaxLength\\\":0,\\\"TranslationKey\\\":null,\\\"Required\\\":true},{\\\"Name\\\":\\\"To_SwitchGuid\\\",\\\"DataType\\\":\\\"Guid" +
                                           "\\\",\\\"MaxLength\\\":0,\\\"TranslationKey\\\":null,\\\"Required\\\":true},{\\\"Name\\\":\\\"LookupMainGuid\\\",\\\"DataType\\\":\\\"Guid" +
                                           "\\\",\\\"MaxLength\\\":0,\\\"TranslationKey\\\":null,\\\"Required\\\":false}],\\\"CustomRelationshipList\\\":[{\\\"ConstraintName\\\":" +
                                           "\\\"FK_TMoopsoitoIesTMoopsoitoMiDTViAscainanud\\\",\\\"UpdateRule\\\":0,\\\"DeleteRule\\\":0,\\\"ParentTableKey\\\":\\\"TDMToVoipAssociationItems" +
                                           "\\\",\\\"ChildTableKey\\\":\\\"TDMToVoipAssociationMain\\\",\\\"ParentFieldList\\\":[\\\"TDMToVoipAssociationMainGuid\\\"],\\\"ChildFieldList" +
                                           "\\\":[\\\"GUID\\\"]}],\\\"Version\\\":1,\\\"Category\\\":1,\\\"Key\\\":\\\"TDMToVoipAssociationMain\\\",\\\"Caption\\\":\\\"TDMTo Voip Association" +
                                           " Main\\\"}\",\"JSONCustom\":\"\",\"VersionStamp\":0}],\"AssociationList\":[]}";
    }

    /// <summary>
    /// Metadata for the association item rows. GUID is the clustered primary key, and
    /// TDMToVoipAssociationMainGuid is a required Guid referencing TDMToVoipAssociationMain.GUID. A
    /// unique key covers To_Switch_Field, To_Switch_Field_Group and TDMToVoipAssociationMainGuid,
    /// so under one header a given field and group pair can appear only once. From_Switch_Field,
    /// Default_Value and the two To_ fields are required Strings with MaxLength 250.
    /// </summary>
    public class TdmToVoipAssociationItems : PendingMetaTable
    {
        /// <summary>
        /// Only this name is bracketed. The MetadataKey, Key and TableKey values inside JsonData
        /// use the bare name.
        /// </summary>
        public override string TableName => "[TDMToVoipAssociationItems]";

        /// <summary>
        /// The foreign key's parent is TDMToVoipAssociationMain, so that table has to be built
        /// before this one. This document's CustomRelationshipList is empty, and the reverse link
        /// is recorded on the header side.
        /// </summary>
        public override string JsonData => "{\"PrimaryList\":[{\"MetadataCategory\":1,\"MetadataKey\":\"TDMToVoipAssociationItems\",\"Caption\":\"TDMTo Voip Association" +
                                           " Items\",\"JSONStandard\":\"{\\\"Table\\\":{\\\"ForeignKeyList\\\":[{\\\"ConstraintName\\\":\\\"FK_TMoopsoitoIesTMoopsoitoMiDTViAscainanud\\\"," +
                                           "\\\"UpdateRule\\\":0,\\\"DeleteRule\\\":0,\\\"ParentTableKey\\\":\\\"TDMToVoipAssociationMain\\\",\\\"ChildTableKey\\\":\\\"TDMToVoipAssociationItems" +
                                           "\\\",\\\"ParentFieldList\\\":[\\\"GUID\\\"],\\\"ChildFieldList\\\":[\\\"TDMToVoipAssociationMainGuid\\\"]}],\\\"UniqueKeyList\\\":[{\\\"IsPrimaryKey" +
                                           "\\\":true,\\\"IndexName\\\":\\\"PK_TDMToVoipAssociationItems_GUID\\\",\\\"TableKey\\\":\\\"TDMToVoipAssociationItems\\\",\\\"FieldList\\\":" +
                                           "[{\\\"FieldName\\\":\\\"GUID\\\",\\\"IsDescending\\\":false}],\\\"IgnoreNulls\\\":false,\\\"FileGroup\\\":\\\"\\\",\\\"IsClustered\\\":true}," +
                                           "{\\\"IsPrimaryKey\\\":false,\\\"IndexName\\\":\\\"UK_TMoopsoitoIesTwthFedTwthFedGopTMoopsoitoMiGi" +
                                           "\\\",\\\"TableKey\\\":\\\"TDMToVoipAssociationItems\\\",\\\"FieldList\\\":[{\\\"FieldName\\\":\\\"To_Switch_Field\\\",\\\"IsDescending" +
                                           "\\\":false},{\\\"FieldName\\\":\\\"To_Switch_Field_Group\\\",\\\"IsDescending\\\":false},{\\\"FieldName\\\":\\\"TDMToVoipAssociationMainGuid\\\"," +
                                           "\\\"IsDescending\\\":false}],\\\"IgnoreNulls\\\":false,\\\"FileGroup\\\":\\\"\\\",\\\"IsClustered\\\":false}],\\\"IndexList\\\":[]},\\\"View" +
                                           "\\\":null,\\\"FieldList\\\":[{\\\"Name\\\":\\\"GUID\\\",\\\"DataType\\\":\\\"Guid\\\",\\\"MaxLength\\\":0,\\\"TranslationKey\\\":null," +
                                           "\\\"Required\\\":true},{\\\"Name\\\":\\\"TDMToVoipAssociationMainGuid\\\",\\\"DataType\\\":\\\"Guid\\\",\\\"MaxLength\\\":0,\\\"TranslationKey\\\":null," +
                                           "\\\"Required\\\":true},{\\\"Name\\\":\\\"To_Switch_Field_Group\\\",\\\"DataType\\\":\\\"String\\\",\\\"MaxLength\\\":250,\\\"TranslationKey\\\":null," +
                                           "\\\"Required\\\":true},{\\\"Name\\\":\\\"To_Switch_Field\\\",\\\"DataType\\\":\\\"String\\\",\\\"MaxLength\\\":250,\\\"TranslationKey\\\":null,\\\"Required" +
                                           "\\\":true},{\\\"Name\\\":\\\"From_Switch_Field\\\",\\\"DataType\\\":\\\"String\\\",\\\"MaxLength\\\":250,\\\"TranslationKey\\\":null,\\\"Required\\\":" +
                                           "true},{\\\"Name\\\":\\\"Default_Value\\\",\\\"DataType\\\":\\\"String\\\",\\\"MaxLength\\\":250,\\\"TranslationKey\\\":null,\\\"Required\\\":true}]," +
                                           "\\\"CustomRelationshipList\\\":[],\\\"Version\\\":1,\\\"Category\\\":1,\\\"Key\\\":\\\"TDMToVoipAssociationItems\\\",\\\"Caption\\\":\\\"TDMTo Voip" +
                                           " Association Items\\\"}\",\"JSONCustom\":\"\",\"VersionStamp\":0}],\"AssociationList\":[]}";
    }
}
