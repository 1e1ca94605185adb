/*
 * Specializes RecordMove for restoring deleted records. For each record type, it appends a guarded
 * insert to the move query. The guard skips the insert when the move-to database already holds any
 * row whose primary field matches a GUID listed under this delete reference. During cleanup, it
 * first removes DeleteRefItem entries tied to this delete reference and then runs the base
 * cleanup.
 */
using Unique.Lib.NPoco;

namespace Unique.Meta.RecordSystem
{
  public class RestoreRecord : RecordMove
  {
    private Sql _AdditionalCleanupOnRestore { get; set; }

    public RestoreRecord(System.Guid restoreRefGuid,
    Unique.Framework.Security.Model.UserPrivileges userPrivs,
    bool permaDelete = false) : base(restoreRefGuid, true, permaDelete, userPrivs)
    {
      _AdditionalCleanupOnRestore = Sql.Builder.Append("");
    }

    /// <summary>
    /// The order matters: table info, then the IF NOT EXISTS guard, then the inserts, then the
    /// table-specific part, and finally the two ENDs that close the blocks opened by the earlier
    /// parts.
    /// </summary>
    protected override void CreateTableAddQuery(string recordType,
      ColumnInfo columns,
      bool deleteThisRecordType)
    {
      string primaryField = _PrimaryKeyFields[recordType];
      AddTableInfoPart(_RecordMoveQuery, recordType);
      AddIfNotExistsPart(recordType, primaryField, deleteThisRecordType);
      AddInsertPart(columns.InsertColumns,
        recordType,
        primaryField);
      AddTableSpecificInsertPart(recordType,primaryField, deleteThisRecordType);
      _RecordMoveQuery.AppendRaw(" END END ");
    }

    private void AddIfNotExistsPart(string recordType,
      string primaryField,
      bool deleteThisRecordType)
    {
      _RecordMoveQuery.AppendRaw("BEGIN");
      _RecordMoveQuery.AppendRaw(" IF NOT EXISTS( ");
      // The guard compares the record type's primary field in the move-to database against the
      // GUIDs recorded for this delete reference.
      _RecordMoveQuery.AppendRaw(" SELECT " + recordType +
        "." + primaryField + " ");
      _RecordMoveQuery.AppendRaw(" FROM " +
        _Databases._MoveToDB + ".dbo." +
        recordType + " ");
      _RecordMoveQuery.AppendRaw(" WHERE " + primaryField + " IN ( ");
      AddSpecificNotExistsPart(recordType, deleteThisRecordType);
      _RecordMoveQuery.AppendRaw(" ) ");
    }

    private void AddSpecificNotExistsPart(string recordType,
      bool recordToDelete)
    {
      // Record types being deleted take their GUIDs from DeleteRefItem, and other types take them
      // from DeleteRefLookupItem. Both paths filter by delete reference and table name, and the
      // trailing ")" closes the IN list.
      if (recordToDelete)
      {
        _RecordMoveQuery.AppendRaw(" SELECT " +
          _Databases._MoveFromDB + ".dbo.DeleteRefItem.RecordGUID " +
          @"
                FROM " + _Databases._MoveFromDB + ".dbo.DeleteRefItem ");
        _RecordMoveQuery.Append(" WHERE DeleteRefGUID = @0 AND TableName = @1) ",
          _DeleteRefGuid,
          recordType);
      }
      else
      {
        _RecordMoveQuery.AppendRaw(" SELECT " +
          _Databases._MoveFromDB + ".dbo.DeleteRefLookupItem.RecordGUID " +
          @"
                FROM " + _Databases._MoveFromDB + ".dbo.DeleteRefLookupItem ");
        _RecordMoveQuery.Append(" WHERE DeleteRefGUID = @0 AND TableName = @1) ",
          _DeleteRefGuid,
          recordType);
      }
    }

    /// <summary>
    /// Overridden as empty, so a restore adds no initial data to the move query.
    /// </summary>
    protected override void AddInitialDataToQuery()
    {
    }

    /// <summary>
    /// Restore-specific cleanup runs and executes before the base cleanup.
    /// </summary>
    protected override void CallCleanTempTables(bool excludeDeleteRefRecord = false)
    {
      CreateRestoreCleanupQuery();
      Utilities.DatabaseCalls.ExecuteSimpleQuery(_AdditionalCleanupOnRestore);
      base.CallCleanTempTables(excludeDeleteRefRecord);
    }

    private void CreateRestoreCleanupQuery()
    {
      string cteName = "DeleteRefCte";
      // The CTE collects the record GUID and table pairs of this delete reference. The DELETE then
      // removes every DeleteRefItem row that matches any pair, including rows filed under other
      // delete references.
      _AdditionalCleanupOnRestore.Append(" WITH " + cteName + @" AS (
                SELECT RecordGUID, TableName " +
                "FROM " + _Databases._MoveFromDB + ".dbo.DeleteRefItem" + @"
                WHERE DeleteRefGUID = @0)
                DELETE FROM " + _Databases._MoveFromDB + @".dbo.DeleteRefItem
                WHERE GUID IN (
                SELECT GUID " +
                " FROM " + cteName + " " +
                " JOIN " + _Databases._MoveFromDB + ".dbo.DeleteRefItem " +
                " ON " + cteName + ".RecordGUID " + @"
                    = DeleteRefItem.RecordGUID 
                AND " + cteName + @".TableName 
                    = DeleteRefItem.TableName) ",
                _DeleteRefGuid);
    }
  }
}
