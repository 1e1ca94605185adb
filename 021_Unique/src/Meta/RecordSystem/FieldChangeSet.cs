/*
 * Lists the detail rows behind one entry of a field history: either every changed detail of a bulk
 * edit, or one single change detail. The constructor chooses the bulk or single path from the
 * bulk-edit GUID. GetChangeDetails looks up the schema's first primary display field, builds the
 * query around it, fetches the requested page, and then replaces raw field names with captions
 * taken from the schema cache. Callers use the static GetChangeSetDetails, which constructs the
 * object, runs the query and returns the page.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.Security.Model;
using Unique.Lib.NPoco;
using Unique.Meta.Cache;
using Unique.Meta.DBSchema;
using Unique.Meta.SystemLibrary;
using Unique.Utilities;

namespace Unique.Meta.RecordSystem
{
  public class FieldChangeSet : Change
  {
    private string _DetailGuid { get; set; }
    private string _SystemDataChangeGUID { get; set; }
    private string _SystemBulkEditGUID { get; set; }
    private bool _IsBulk { get; set; }
    private string _PrimaryDisplayField { get; set; }
    public Page<FieldChangeSetDetails> ChangeSetDetails { get; set; }


    public static Page<FieldChangeSetDetails> GetChangeSetDetails(ChangeSetDetailInfo changeSetInfo,
      UserPrivileges userPrivs)
    {
      FieldChangeSet fieldChangeSet = new FieldChangeSet(changeSetInfo,
        userPrivs);
      fieldChangeSet.GetChangeDetails();
      return fieldChangeSet.ChangeSetDetails;
    }

    private FieldChangeSet(ChangeSetDetailInfo fieldInfo,
      UserPrivileges userPrivs)
    {
      _FieldName = fieldInfo.FieldName;
      _SchemaKey = fieldInfo.SchemaKey;
      _Page = fieldInfo.Page;
      _DetailGuid = fieldInfo.DetailGuid;
      _SystemDataChangeGUID = fieldInfo.SystemDataChangeGUID;
      _SystemBulkEditGUID = fieldInfo.SystemBulkEditGUID;
      _UserPrivs = userPrivs;
      _RecordGuid = fieldInfo.RecordGuid;
      // Only a bulk-edit GUID that is neither null or empty nor equal to Guid.Empty's string form
      // selects the bulk path. Otherwise the detail GUID picks a single row.
      _IsBulk = !string.IsNullOrEmpty(fieldInfo.SystemBulkEditGUID) &&
        !fieldInfo.SystemBulkEditGUID.Equals(Guid.Empty.ToString());
      
    }

    private void GetChangeDetails()
    {
      Sql query = GetChangeDetailsQuery();
      ChangeSetDetails = DatabaseCalls.GenericPage<FieldChangeSetDetails>(_Page, query,
        false);
      ApplyFieldCustomizationToChangeDetails();
    }

    private Sql GetChangeDetailsQuery()
    {
      // This must run before GetBaseDetailQuery, because _PrimaryDisplayField decides whether the
      // Record column and the schema-table join are added.
      GetDisplayField();
      Sql query = GetBaseDetailQuery();
      if (_IsBulk)
      {
        AddBulkPart(query);
      }
      else
      {
        query.Append(" WHERE SystemDataChangeDetail.GUID = @0",
        _DetailGuid);
      }
      
      query.Append(@" ORDER BY Field, ActivityDateTime DESC ",
        _FieldName,
        _SchemaKey);
      return query;
    }

    /// <summary>
    /// Uses the first entry of the schema's primary display field list. An empty list leaves the
    /// field empty, and the query then omits the Record column.
    /// </summary>
    private void GetDisplayField()
    {
      _PrimaryDisplayField = string.Empty;
      RootDefinition root = MetadataCache.Instance.FetchSchemaFromCache(_SchemaKey);
      if (root.PrimaryDisplayFieldList.Any())
      {
        _PrimaryDisplayField = root.PrimaryDisplayFieldList[0];
      }
    }

    /// <summary>
    /// Date is seconds since 1970-01-01, computed in SQL by DATEDIFF. The schema-table join exists
    /// only to supply the Record display column, so it is added under the same condition as that
    /// column.
    /// </summary>
    private Sql GetBaseDetailQuery()
    {
      Sql query = Sql.Builder.Append(" SELECT ");
      if (!string.IsNullOrEmpty(_PrimaryDisplayField))
      {
        query.Append(" " + _PrimaryDisplayField + @" Record, ");
      }
      query.Append(@" SystemDataChangeDetail.GUID, ActivityDateTime,
                DATEDIFF(SECOND,'1970-01-01', ActivityDateTime) Date, 
                Original_Value_Before_Update Old_Value, Value New_Value,
                SystemDataChangeDetail.Field_Name Field 
            FROM SystemDataChangeDetail
            JOIN SystemDataChange ON SystemDataChangeDetail.SystemDataChangeGUID
    = SystemDataChange.GUID 
            JOIN SystemRecordReference ON SystemDataChange.SystemRecordReferenceGUID
    = SystemRecordReference.GUID 
        ");
      if (!string.IsNullOrEmpty(_PrimaryDisplayField))
      {
        query.Append(" JOIN " + _SchemaKey + " ON " +
          _SchemaKey + @".GUID 
            = SystemRecordReference.GUID ");
      }
      
      return query;
    }

    private void AddBulkPart(Sql query)
    {
      // Rows are limited to details linked to this bulk edit whose stored value differs from the
      // value before the update.
      query.Append(@" JOIN BulkEditDataChangeAssoc ON
            SystemDataChange.GUID 
            = BulkEditDataChangeAssoc.SystemDataChangeGUID 
            JOIN SystemBulkEdit
            ON BulkEditDataChangeAssoc.SystemBulkEditGUID 
            = SystemBulkEdit.GUID 
            WHERE SystemBulkEdit.GUID = @0
            AND Original_Value_Before_Update != Value",
      _SystemBulkEditGUID);
    }

    /// <summary>
    /// Replaces each row's Field with the schema caption when the schema defines that field. For
    /// example, with schema key "Account", field "Name" is looked up as "Account.Name". Fields that
    /// are not found keep their raw name.
    /// </summary>
    private void ApplyFieldCustomizationToChangeDetails()
    {
      Dictionary<string, string> fieldDictionary = GetFieldDictionary();
      
      foreach (FieldChangeSetDetails changeSetDetail in ChangeSetDetails.Items)
      {
        string replacementField;
        if (fieldDictionary.TryGetValue(_SchemaKey +
          "." + changeSetDetail.Field, out replacementField))
        {
          changeSetDetail.Field = replacementField;
        }
      }
    }

    private Dictionary<string, string> GetFieldDictionary()
    {
      RootDefinition root = MetadataCache.Instance.FetchSchemaFromCache(_SchemaKey);
      Dictionary<string, string> fieldDictionary = new Dictionary<string, string>();
      foreach (FieldDefinition field in root.FieldList)
      {
        // Keys combine the schema key and field name. If two fields share a name, the later
        // field's caption wins.
        fieldDictionary[_SchemaKey + "." + field.Name] = field.Caption;
      }
      return fieldDictionary;
    }
  }
}
