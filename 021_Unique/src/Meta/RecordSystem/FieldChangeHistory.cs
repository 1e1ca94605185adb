/*
 * Builds and runs a paged query listing the change history of one field in one schema, then adds a
 * Unix timestamp to each returned row. With no record GUID, it unions one grouped row per bulk
 * edit with the individual changes that belong to no bulk edit. With a record GUID, it lists only
 * the individual changes to that record. Users who are not system administrators see only changes
 * they made themselves. Callers use the static GetFieldChangeHistory, which constructs the object,
 * runs the query and returns the page in one step.
 */
using Unique.Framework.Security.Model;
using Unique.Lib.NPoco;
using Unique.Meta.Cache;
using Unique.Meta.SystemLibrary;
using Unique.Utilities;

namespace Unique.Meta.RecordSystem
{
  public class FieldChangeHistory : Change
  {
    public Page<FieldHistoryChangeSet> ChangeSets { get; set; }
    /// <summary>
    /// Single entry point: the constructor is private, so the query always runs with the state
    /// copied from the lookup values.
    /// </summary>
    public static Page<FieldHistoryChangeSet> GetFieldChangeHistory(FieldHistoryLookupValues fieldInfo,
      UserPrivileges userPrivs)
    {
      FieldChangeHistory fieldChangeHistory = new FieldChangeHistory(fieldInfo, userPrivs);
      fieldChangeHistory.GetChangeHistory();
      return fieldChangeHistory.ChangeSets;
    }

    /// <summary>
    /// ChangeSets starts as an empty page, so the property is never null before GetChangeHistory
    /// replaces it.
    /// </summary>
    private FieldChangeHistory(FieldHistoryLookupValues fieldInfo, UserPrivileges userPrivs)
    {
      _FieldName = fieldInfo.FieldName;
      _SchemaKey = fieldInfo.SchemaKey;
      _Page = fieldInfo.Page;
      _UserPrivs = userPrivs;
      _RecordGuid = fieldInfo.RecordGuid;
      ChangeSets = new Page<FieldHistoryChangeSet>();
    }

    public void GetChangeHistory()
    {
      // This empty builder is always replaced by one of the two branches below.
      Sql query = Sql.Builder.Append("");
      // A null or empty record GUID means history across all records of the schema, including bulk
      // edits.
      if (string.IsNullOrEmpty(_RecordGuid))
      {
        query = GetAllFieldHistoryQuery();
      }
      else
      {
        query = GetRecordFieldHistoryQuery();
      }
      ChangeSets = DatabaseCalls.GenericPage<FieldHistoryChangeSet>(_Page,
        query,
        false);
      // The conversion runs on the fetched page only, so each row's Unix time matches its
      // ActivityDateTime.
      CreateUnixTimeOnChangeSets(ChangeSets);
    }
    private void CreateUnixTimeOnChangeSets(Page<FieldHistoryChangeSet> changeSets)
    {
      foreach (FieldHistoryChangeSet changeSet in changeSets.Items)
      {
        changeSet.UnixActivityDateTime = BaseRecord.ConvertDateTimeToUnix(changeSet.ActivityDateTime,
          false);
      }
    }

    /// <summary>
    /// Both halves of the UNION ALL select the same seven columns in the same order (bulk GUID,
    /// time, user, count, type, detail GUID, change GUID), and the final ORDER BY sorts the
    /// combined rows newest first.
    /// </summary>
    private Sql GetAllFieldHistoryQuery()
    {
      Sql query = Sql.Builder.Append("");
      AddBulkSelectClause(query);
      query.Append(" FROM SystemBulkEdit ");
      AddBulkJoins(query);
      AddBulkWhereClause(query);
      query.Append("  UNION ALL ");
      AddSingleSelectClause(query);
      query.Append(" FROM SystemDataChangeDetail ");
      AddSingleJoins(query);
      AddSingleWhereClause(query);
      query.Append(" ORDER BY ActivityDateTime DESC ");
      return query;
    }

    private Sql GetRecordFieldHistoryQuery()
    {
      Sql query = Sql.Builder.Append("");
      AddSingleSelectClause(query);
      query.Append(" FROM SystemDataChangeDetail ");
      AddSingleJoins(query);
      AddSingleWhereClause(query);
      query.Append(" ORDER BY ActivityDateTime DESC ");
      return query;
    }

    /// <summary>
    /// Brackets the schema key for use as a table name and doubles any closing bracket, so "a]b"
    /// becomes "[a]]b]" and a null key becomes "[]".
    /// </summary>
    private string QuotedSchemaKey()
    {
      return "[" + (_SchemaKey ?? string.Empty).Replace("]", "]]") + "]";
    }

    /// <summary>
    /// One row per bulk edit: it takes the earliest ActivityDateTime among its detail rows, reports
    /// TotalRecords as Changes, and leaves both detail and change GUIDs null because no single
    /// change is addressed.
    /// </summary>
    private void AddBulkSelectClause(Sql query)
    {
      query.Append(@" SELECT BulkEditDataChangeAssoc.SystemBulkEditGUID, 
                min(ActivityDateTime) ActivityDateTime, 
                COALESCE(First_Name, User_Name) Changed_By, TotalRecords Changes, 
                'Bulk' Change_Type, NULL DetailGuid, NULL SystemDataChangeGUID ");
    }

    /// <summary>
    /// The join chain runs from bulk edit through the association, change, user and record
    /// reference, then to the schema table, which limits rows to records of this schema, and on to
    /// the detail rows that carry Field_Name.
    /// </summary>
    private void AddBulkJoins(Sql query)
    {
      query.Append(@" JOIN BulkEditDataChangeAssoc
                  ON GUID
                  = BulkEditDataChangeAssoc.SystemBulkEditGUID");
      query.Append(@" JOIN SystemDataChange 
                  ON SystemDataChangeGUID 
                  = SystemDataChange.GUID");
      query.Append(@" JOIN User_Main ON SystemDataChange.UserGUID 
                  = User_Main.GUID");
      query.Append(@" JOIN SystemRecordReference
                  ON SystemRecordReferenceGUID 
                  = SystemRecordReference.GUID");
      query.Append(" JOIN " + QuotedSchemaKey() + " ON " + QuotedSchemaKey() +
        ".GUID " + @" 
                  = SystemRecordReference.GUID ");
      query.Append(@" JOIN SystemDataChangeDetail
                  ON BulkEditDataChangeAssoc.SystemDataChangeGUID 
                  = SystemDataChangeDetail.SystemDataChangeGUID");
    }

    private void AddBulkWhereClause(Sql query)
    {
      // NPoco numbers each Append's placeholders from @0 on its own, so @0 and @1 here refer only
      // to the field name and schema key passed with this call.
      query.Append(" WHERE Field_Name = @0 AND SchemaKey = @1 ",
        _FieldName,
        _SchemaKey);
      AddUserPart(query);
      // Field_Name is fixed by the WHERE clause, so grouping yields one row per bulk edit, user
      // name and total.
      query.Append(@" GROUP BY BulkEditDataChangeAssoc.SystemBulkEditGUID,
                  Field_Name, COALESCE(First_Name, User_Name), TotalRecords ");
    }


    private void AddSingleSelectClause(Sql query)
    {
      // Individual rows always count one change and carry the detail and change GUIDs that a
      // caller needs to open or undo that change.
      query.Append(@" SELECT BulkEditDataChangeAssoc.SystemBulkEditGUID, 
            ActivityDateTime, COALESCE(First_Name, User_Name) Changed_By, 
            1 Changes, 'Individual' Change_Type, SystemDataChangeDetail.GUID DetailGuid,
            SystemDataChange.GUID SystemDataChangeGUID ");
    }

    private void AddSingleJoins(Sql query)
    {
      query.Append(@" JOIN SystemDataChange 
                  ON SystemDataChangeGUID 
                  = SystemDataChange.GUID");
      query.Append(@" JOIN User_Main ON UserGUID 
                  = User_Main.GUID");
      query.Append(@" JOIN SystemRecordReference
                ON SystemRecordReferenceGUID 
                = SystemRecordReference.GUID");
      query.Append(" JOIN " + QuotedSchemaKey() + " ON " + QuotedSchemaKey() +
        ".GUID " + @" 
                = SystemRecordReference.GUID ");
      // LEFT JOIN keeps changes that have no bulk edit; their SystemBulkEditGUID is null.
      query.Append(@" LEFT JOIN BulkEditDataChangeAssoc
                  ON SystemDataChange.GUID 
                  = BulkEditDataChangeAssoc.SystemDataChangeGUID");
    }

    private void AddSingleWhereClause(Sql query)
    {
      query.Append(" WHERE Field_Name = @0 AND SchemaKey = @1 ",
        _FieldName, _SchemaKey);
      AddUserPart(query);
      // For one record, changes made through bulk edits are listed individually. Without a record,
      // IS NULL drops them because the bulk half of the union already shows them as grouped rows.
      if (!string.IsNullOrEmpty(_RecordGuid))
      {
        query.Append(" AND SystemRecordReference.GUID = @0",
          _RecordGuid);
      }
      else
      {
        query.Append(" AND BulkEditDataChangeAssoc.SystemBulkEditGUID IS NULL");
      }

    }

    private void AddUserPart(Sql query)
    {
      // Non-administrators are limited to their own changes; this is appended to both the bulk and
      // the single WHERE clauses.
      if (!_UserPrivs.IsSystemAdministrator)
      {
        query.Append(" AND SystemDataChange.UserGUID = @0",
          _UserPrivs.UserGUID);
      }
    }
  }
}
