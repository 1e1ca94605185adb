/*
 * Collects the records with pending sync changes that belong to a root record, then loads their
 * change rows, change details and users. LoadByGuid runs three passes that each add record
 * references to one result model. The first follows the root's stored reference links. The second
 * adds records found through change details. The third walks foreign-key relationships taken from
 * cached schema metadata. Each pass starts a fresh visited set, so it can revisit records an
 * earlier pass saw, while HasChild keeps later passes from adding a record twice. Each public Load
 * creates a new loader because the result model and the visited set are per-run state. Schema
 * SyncInfo flags decide which tables are walked or added.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.SystemDataChange;
using Unique.DTO.Table.SystemDataChangeDetail;
using Unique.DTO.Table.SystemDataChangeLineage;
using Unique.DTO.Table.SystemRecordReference;
using Unique.DTO.Table.UserLookup;
using Unique.Framework.Logging.Model;
using Unique.Meta.Cache;
using Unique.Meta.DBSchema;
using Unique.Utilities;
using Unique.Utilities.Search;
using DTOBasic = Unique.DTO.Table.SystemRecordReference.DTOBasic;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.Framework.Logging.Data
{
    public class PendingChangesLoader
    {
        /// <summary>
        /// Supplies the field names used to build the search items below.
        /// </summary>
        PendingChangeSchema m_sch = new PendingChangeSchema();
        PendingChangesModel m_returnModel;
        /// <summary>
        /// GUIDs visited in the current pass. ShouldIncludeRecord adds to this set, so LoadByGuid
        /// creates it before every pass.
        /// </summary>
        HashSet<Guid> m_loadedRecord;

        /// <summary>
        /// A null ChangeSource in the model state falls back to User.
        /// </summary>
        ChangeSource GetChangeSource(ModelState p_parentModel)
        {
            var value = p_parentModel.HashTable["ChangeSource"];
            if (value == null) return ChangeSource.User;
            return (ChangeSource)value;
        }

        ChangeStatus? GetChangeStatusPreFilter(ModelState p_parentModel)
        {
            return GetChangeStatusFromModel(p_parentModel);
        }

        /// <summary>
        /// A null result means no pre-filter, and LoadChildData then matches its default set of
        /// three statuses.
        /// </summary>
        public static ChangeStatus? GetChangeStatusFromModel(ModelState p_parentModel)
        {
            var value = p_parentModel.HashTable["ChangeStatus"];
            if (value == null) return null;
            return (ChangeStatus)value;
        }

        void LoadChildData(PendingChangesModel changes)
        {
            // With no records collected, nothing is queried and the model is left as it is.
            if (changes.RecordList.Count == 0) return;
            // The search is built as (reference = each record, joined by OR) AND (the status list,
            // joined by OR) AND (source). For example, records A and B with no pre-filter and
            // source User give: (ref=A OR ref=B) AND (Pending OR PartiallyProcessed OR
            // ProcessError) AND (User).
            var search = new Group(SearchOperator.AND);
            var subSearch = search.AddGroupToSearch(new Group(SearchOperator.OR));
            foreach (var item in changes.RecordList)
            {
                subSearch.Items.Add(new Item(m_sch.DataChange.FnSystemRecordReferenceGUID(), "=", item.DTO.GUID, DbType.Guid));
            }
            if (subSearch.HasItems())
            {
                var searchChangeStatus = search.AddGroupToSearch(new Group(SearchOperator.OR));
                if (changes.ChangeStatusPreFilter.HasValue)
                {
                    // A pre-filter replaces the default three statuses with exactly one status.
                    searchChangeStatus.Items.Add(new Item(m_sch.DataChange.FnChangeStatus(), "=", (byte)changes.ChangeStatusPreFilter.Value, DbType.Byte));
                }
                else
                {
                    searchChangeStatus.Items.Add(new Item(m_sch.DataChange.FnChangeStatus(), "=", (byte)ChangeStatus.Pending, DbType.Byte));
                    searchChangeStatus.Items.Add(new Item(m_sch.DataChange.FnChangeStatus(), "=", (byte)ChangeStatus.PartiallyProcessed, DbType.Byte));
                    searchChangeStatus.Items.Add(new Item(m_sch.DataChange.FnChangeStatus(), "=", (byte)ChangeStatus.ProcessError, DbType.Byte));
                }


                var searchChangeSource = search.AddGroupToSearch(new Group(SearchOperator.OR));
                searchChangeSource.Items.Add(new Item(m_sch.DataChange.FnChangeSource(), "=", (byte)changes.ChangeSource, DbType.Byte));
            }
            var changesFound = DAODataCommand.CommonQuery<Unique.DTO.Table.SystemDataChange.DTOBasic>.List(search);
            // The set removes duplicate users, so each user appears once in the user search even
            // when they made several changes.
            var loadedUsers = new HashSet<Guid>();
            var searchDetails = new Group(SearchOperator.OR);
            foreach (var dataChange in changesFound)
            {
                // Each found change adds one OR term to the detail search.
                searchDetails.Items.Add(new Item(m_sch.Detail.FnSystemDataChangeGUID(), "=", dataChange.GUID, DbType.Guid));
                loadedUsers.Add(dataChange.UserGUID);
            }
            var changeDetails = DAODataCommand.CommonQuery<Unique.DTO.Table.SystemDataChangeDetail.DTOBasic>.List(searchDetails);


            var searchUser = new Group(SearchOperator.OR);
            foreach (var userGuid in loadedUsers)
            {
                searchUser.Items.Add(new Item(m_sch.UserLookup.FnGUID(), "=", userGuid, DbType.Guid));
            }
            var loadedUserInfo = DAODataCommand.CommonQuery<Unique.DTO.Table.UserLookup.DTOBasic>.List(searchUser);

            // All three result lists are passed to the model so it can attach them to the
            // collected records.
            changes.AddSupportingData(changesFound, changeDetails, loadedUserInfo);
        }

        /// <summary>
        /// This overload reads the source and status filter from the model state's hash table.
        /// </summary>
        public static PendingChangesModel Load(Guid rootGUID, string tableName, ModelState p_modelState)
        {
            PendingChangesLoader loader = new PendingChangesLoader();
            return loader.DoLoad(rootGUID, tableName, p_modelState);
        }

        PendingChangesModel DoLoad(Guid rootGUID, string tableName, ModelState p_modelState)
        {
            return LoadByGuid(rootGUID, tableName, GetChangeSource(p_modelState), GetChangeStatusPreFilter(p_modelState));
        }

        public static PendingChangesModel Load(Guid rootGUID,
                                                string tableName,
                                                ChangeSource p_changeSource,
                                                ChangeStatus? p_statusFilter = null)
        {
            PendingChangesLoader loader = new PendingChangesLoader();
            return loader.LoadByGuid(rootGUID, tableName, p_changeSource, p_statusFilter);
        }

        PendingChangesModel LoadByGuid(Guid rootGUID,
                                        string tableName,
                                        ChangeSource p_changeSource= ChangeSource.User,
                                        ChangeStatus? p_statusFilter = null)
        {
            m_returnModel = new PendingChangesModel(true);

            m_returnModel.ChangeSource = p_changeSource;
            m_returnModel.ChangeStatusPreFilter = p_statusFilter;

            // Pass one runs only when the root has its own record reference row, and it walks that
            // row's stored links.
            var recordReference = DAODataCommand.CommonQuery<DTOBasic>.TrySingle(rootGUID);
            if (recordReference != null)
            {
                m_loadedRecord = new HashSet<Guid>();
                LoadForReference(recordReference, false );
            }

            // A fresh visited set lets this pass reach records that pass one already saw. HasChild
            // prevents duplicates in the model.
            m_loadedRecord = new HashSet<Guid>();
            LoadDirectReferences(rootGUID, tableName);
            m_loadedRecord = new HashSet<Guid>();
            // Pass three starts with no prior schema, so no related table is excluded at the root.
            LoadForRecordGUID(rootGUID, tableName, false, null);

            // Change data is fetched only after all three passes have filled the record list.
            LoadChildData(m_returnModel);


            return m_returnModel;
        }


        /// <summary>
        /// Adds the records returned by QueryRecordReferenceByChangeDetail for the root, flagged
        /// false. The root must still pass the table checks, and checking it also marks it visited
        /// for this pass.
        /// </summary>
        void LoadDirectReferences(Guid rootGuid, string tableName)
        {
            RootDefinition schema;
            if (!MetaCache.SchemaCache.TryGetValue(tableName, out schema))
                return;
            if (!ShouldIncludeRecord(rootGuid, schema, false))
                return;

            List<DTOBasic> directRecords = QueryRecordReferenceByChangeDetail.DoLoad(rootGuid);

            foreach (var reference in directRecords)
            {
                RootDefinition refSchema;
                if (!MetaCache.SchemaCache.TryGetValue(reference.SchemaKey, out refSchema))
                {
                    // References whose schema key is not in the metadata cache are skipped.
                    continue;
                }

                if (!ShouldIncludeRecord(reference.GUID, refSchema, false))
                {
                    continue;
                }


                // A record already added by pass one is not added again.
                if(m_returnModel.HasChild(reference.GUID))
                {
                    continue;
                }

                m_returnModel.AddChild(new PendingChangeRecordModel(reference, false));
            }
        }


        /// <summary>
        /// Walks the graph recursively from one record. The record is added if its table is
        /// Included, it is not yet in the model, and it has a reference row. When associationOnly
        /// is false and the table has ChildIncluded or AssociationIncluded, the walk continues both
        /// into records this row points at and into rows that point at it. priorSchema is the table
        /// the walk came from, and it is left out of the outward step so the walk does not go
        /// straight back.
        /// </summary>
        void LoadForRecordGUID(Guid recordGUID, 
                                string tableName, 
                                bool associationOnly, 
                                RootDefinition priorSchema)
        {
            RootDefinition schema;
            if (!MetaCache.SchemaCache.TryGetValue(tableName, out schema))
                return;
            if (!ShouldIncludeRecord(recordGUID, schema, associationOnly))
                return;

            if (schema.SyncInfo.Included)
            {
                if (!m_returnModel.HasChild(recordGUID))
                {
                    // A record is added only if it has a SystemRecordReference row.
                    DTOBasic recordReference = DAODataCommand.CommonQuery<DTOBasic>.TrySingle(recordGUID);
                    if (recordReference != null)
                    {
                        m_returnModel.AddChild(new PendingChangeRecordModel(recordReference, true));
                    }
                }
            }
            // Association-only records are added but never walked further.
            if (associationOnly)
                return;
            if ((schema.SyncInfo.ChildIncluded) || (schema.SyncInfo.AssociationIncluded))
            {
                LoadRecordDirectChildren(recordGUID, schema, priorSchema);
                LoadRecordRelatedChildren(recordGUID, schema);
            }
        }

        DataTable LoadRecordTableDirect(Guid recordGUID, RootDefinition parentSchema)
        {
            IDAOManager manager = DAOFactory.CreateGeneralDAOManager();
            var builder = manager.CreateCommandBuilder();
            builder.Append(string.Format("SELECT * FROM {0} WHERE GUID = @0", parentSchema.Key), recordGUID);
            using (DbCommand cmd = builder.BuildDbCommand())
            {
                var table = manager.FillManager.FillDataTable(cmd, parentSchema.Key, false, true);
                return table;
            }
        }
        /// <summary>
        /// Follows the GUID columns on this record's own row. For each relationship, oriented so
        /// this table is the parent side, the column that matches its first parent field gives the
        /// GUID of a record in the other table, and the walk recurses into that record.
        /// </summary>
        void LoadRecordDirectChildren(Guid recordGUID,
                                        RootDefinition parentSchema,
                                        RootDefinition priorSchema)
        {
            var parentRelationships = GetTableRelationships(parentSchema, true, priorSchema);
            if (parentRelationships.Count == 0)
                return;

            var parentRecord = LoadRecordTableDirect(recordGUID, parentSchema);
            foreach (DataColumn col in parentRecord.Columns)
            {
                // The row's own GUID column is skipped, and only Guid-typed columns can hold these
                // links.
                if (col.ColumnName == "GUID")
                    continue;
                if (col.DataType != typeof(Guid))
                    continue;

                foreach (var relationship in parentRelationships)
                {
                    var ownerRelationship = GetAsParent(relationship, parentSchema);
                    if (ownerRelationship.ParentFieldList[0] != col.ColumnName)
                        continue;


                    foreach (DataRow row in parentRecord.Rows)
                    {
                        Guid valueGuid = GuidHelper.ObjectToGuid(row[col]);
                        // Values that convert to Guid.Empty are treated as no link.
                        if (valueGuid == Guid.Empty)
                            continue;
                        // This table is passed as the prior schema, so the next level does not
                        // step back into it through a direct relationship.
                        LoadForRecordGUID(valueGuid, ownerRelationship.ChildTableKey, false, parentSchema);
                    }
                }

            }
        }
        /// <summary>
        /// Returns the relationship with parentSchema on the parent side, reversing it when
        /// parentSchema is the child.
        /// </summary>
        ForeignKeyDefinition GetAsParent(ForeignKeyDefinition relatedItem, RootDefinition parentSchema)
        {
            if (relatedItem.ParentTableKey == parentSchema.Key)
                return relatedItem;
            return relatedItem.CreateReversed();
        }
        /// <summary>
        /// Selects the GUIDs of rows in childSchema whose linking field, the first field on
        /// childSchema's side of the relationship, equals recordGUID.
        /// </summary>
        DataTable LoadRelatedRecordTable(Guid recordGUID, RootDefinition childSchema, ForeignKeyDefinition metaRelationship)
        {
            IDAOManager manager = DAOFactory.CreateGeneralDAOManager();
            var builder = manager.CreateCommandBuilder();
            var fieldList = GetRelatedFieldList(childSchema, metaRelationship);
            var recordField = fieldList[0];
            builder.Append(string.Format("SELECT GUID FROM {0} WHERE {1} = @0", childSchema.Key, recordField), recordGUID);
            using (DbCommand cmd = builder.BuildDbCommand())
            {
                var table = manager.FillManager.FillDataTable(cmd, childSchema.Key, false, true);
                return table;
            }
        }
        /// <summary>
        /// Handles relationships where other tables point at this record's GUID. A row found in a
        /// related table that is not direct-or-child included, according to IncludeDirectOrChild,
        /// is visited in association-only mode. It is then added at most once and not walked
        /// further.
        /// </summary>
        void LoadRecordRelatedChildren(Guid recordGUID, RootDefinition parentSchema)
        {
            var childRelationships = GetTableRelationships(parentSchema, false, null);
            foreach(var metaRelationship in childRelationships)
            {
                // This is never null here, because GetTableRelationships already rejected
                // relationships whose related schema failed ShouldIncludeTable.
                var relatedSchema = TryGetRelatedSchema(parentSchema, metaRelationship);
                var relatedTable = LoadRelatedRecordTable(recordGUID, relatedSchema, metaRelationship);
                foreach(DataRow row in relatedTable.Rows)
                {
                    Guid relatedGuid = GuidHelper.ObjectToGuid(row["GUID"]);
                    LoadForRecordGUID(relatedGuid, relatedSchema.Key, !relatedSchema.SyncInfo.IncludeDirectOrChild(), parentSchema);
                }
            }
        }
        /// <summary>
        /// Keeps the relationships of the requested kind. It skips those that IsDirectRelationship
        /// cannot classify, those whose related table fails ShouldIncludeTable, and those that lead
        /// back to priorSchema.
        /// </summary>
        List<ForeignKeyDefinition> GetTableRelationships(RootDefinition parentSchema,
                                                            bool isDirectRelationship,
                                                            RootDefinition priorSchema)
        {
            var metaList = parentSchema.GetAllRelationships();
            List<ForeignKeyDefinition> returnList = new List<ForeignKeyDefinition>(metaList.Count);
            foreach (var metaRelationship in metaList)
            {
                bool? isDirect = IsDirectRelationship(parentSchema, metaRelationship);
                if (!isDirect.HasValue)
                    continue;
                if (isDirect.Value != isDirectRelationship)
                    continue;

                var relatedSchema = TryGetRelatedSchema(parentSchema, metaRelationship);
                if (!ShouldIncludeTable(relatedSchema, false))
                    continue;

                if ((priorSchema != null) && priorSchema.Key == relatedSchema.Key)
                    continue;

                returnList.Add(metaRelationship);
            }
            return returnList;
        }

        /// <summary>
        /// Returns null for self-relationships and for multi-column keys. It returns false when
        /// parentSchema's side of the key is its own GUID column, for example ["GUID"], meaning the
        /// other table points here. Otherwise it returns true, meaning this table holds a column
        /// pointing at the other table.
        /// </summary>
        bool? IsDirectRelationship(RootDefinition parentSchema,
                                   ForeignKeyDefinition metaRelationship)
        {
            if (metaRelationship.ParentTableKey == metaRelationship.ChildTableKey)
            {

                return null;
            }
            var fieldList = GetRelatedFieldList(parentSchema, metaRelationship);
            if (fieldList.Count != 1)
            {
                return null;
            }
            var fieldName = fieldList[0];
            if (fieldName == "GUID")
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Returns the key fields on relatedSchema's side: the parent fields if it is the parent
        /// table, otherwise the child fields.
        /// </summary>
        List<string> GetRelatedFieldList(RootDefinition relatedSchema
                                        ,ForeignKeyDefinition metaRelationship)
        {
            List<string> fieldList = metaRelationship.ChildFieldList;
            if (metaRelationship.ParentTableKey == relatedSchema.Key)
            {
                fieldList = metaRelationship.ParentFieldList;
            }
            return fieldList;
        }

        /// <summary>
        /// Returns the schema on the other side of the relationship, or null when it is not in the
        /// metadata cache.
        /// </summary>
        RootDefinition TryGetRelatedSchema(RootDefinition metaSchema, 
                                            ForeignKeyDefinition metaRelationship)
        {
            string schemaKey;
            if (metaRelationship.ParentTableKey == metaSchema.Key)
            {
                schemaKey = metaRelationship.ChildTableKey;
            }
            else
            {
                schemaKey = metaRelationship.ParentTableKey;
            }
            RootDefinition schema;
            if (!MetaCache.SchemaCache.TryGetValue(schemaKey, out schema))
                return null;
            return schema;
        }



        /// <summary>
        /// Pass one's walk over stored reference links from QueryPendingLinkedRecords. When the
        /// table lacks ChildIncluded, linked records are visited in association-only mode, so only
        /// association tables are accepted and none are walked further.
        /// </summary>
        void LoadForReference(DTOBasic dtoReference, bool associationOnly)
        {
            RootDefinition schema;
            if (!MetaCache.SchemaCache.TryGetValue(dtoReference.SchemaKey, out schema))
                return;
            if (!ShouldIncludeRecord(dtoReference.GUID, schema, associationOnly))
                return;


            if (schema.SyncInfo.Included)
            {
                // No HasChild check is made, because this pass runs first on an empty model and
                // the visited set already stops repeats within it.
                m_returnModel.AddChild(new PendingChangeRecordModel(dtoReference, true));
            }
            if (associationOnly)
                return;
            if ((schema.SyncInfo.ChildIncluded) || (schema.SyncInfo.AssociationIncluded))
            {
                var childRecords = QueryPendingLinkedRecords.DoLoad(dtoReference.GUID);
                foreach (var childRecord in childRecords)
                {
                    LoadForReference(childRecord, !schema.SyncInfo.ChildIncluded);
                }
            }
        }
        /// <summary>
        /// Checks the table first, so records in rejected tables are not marked visited.
        /// HashSet.Add returns false for a GUID already seen in this pass.
        /// </summary>
        bool ShouldIncludeRecord(Guid recordGUID, RootDefinition metaSchema, bool associationOnly)
        {
            if (!ShouldIncludeTable(metaSchema, associationOnly))
                return false;
            if (!m_loadedRecord.Add(recordGUID))
            {

                return false;
            }

            return true;
        }
        /// <summary>
        /// Rejects a missing schema or table, system tables, non-association tables in
        /// association-only mode, and tables that are neither Included nor ChildIncluded.
        /// </summary>
        bool ShouldIncludeTable(RootDefinition metaSchema, bool associationOnly)
        {
            if (metaSchema == null)
                return false;
            if (metaSchema.Table == null)
                return false;
            if (metaSchema.Table.IsSystemTable)
                return false;

            var syncInfo = metaSchema.SyncInfo;
            if (associationOnly && !syncInfo.IsAssociation)
                return false;
            if (!syncInfo.Included && !syncInfo.ChildIncluded)
                return false;

            return true;
        }

        /// <summary>
        /// The shared metadata cache used for every schema lookup.
        /// </summary>
        static MetadataCache MetaCache
        {
            get { return MetadataCache.Instance; }
        }
    }
}
