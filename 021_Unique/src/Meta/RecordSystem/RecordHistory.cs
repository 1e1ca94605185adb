/*
 * Returns a paged list of every field change recorded against one record, newest first, with the
 * editing user's names and a Unix timestamp added after the fetch. The static GetRecordHistory
 * constructs the object, runs the query and returns the page.
 */
using System.Linq;
using Unique.Framework.Security.Model;
using Unique.Lib.NPoco;
using Unique.Meta.SystemLibrary;
using Unique.Utilities;

namespace Unique.Meta.RecordSystem
{
  public class RecordHistory
  {
    private string _RecordGuid { get; set; }
    private int _Page { get; set; }
    private UserPrivileges _UserPrivs { get; set; }

    public Page<FieldRecordChangeSet> Changes { get; set; }

    public static Page<FieldRecordChangeSet> GetRecordHistory(FieldHistoryLookupValues recordInfo,
      UserPrivileges userPrivs)
    {
      RecordHistory recordHistory = new RecordHistory(recordInfo, userPrivs);
      recordHistory.GetRecordHistory();
      return recordHistory.Changes;
    }


    private RecordHistory(FieldHistoryLookupValues recordInfo, 
      UserPrivileges userPrivs)
    {
      _RecordGuid = recordInfo.RecordGuid;
      _Page = recordInfo.Page;
      _UserPrivs = userPrivs;
    }

    private void GetRecordHistory()
    {
      Sql query = GetRecordHistoryQuery();
      Changes = DatabaseCalls.GenericPage<FieldRecordChangeSet>(_Page,
        query,
        false);
      CreateUnixTimeOnChanges(Changes);
    }

    private Sql GetRecordHistoryQuery()
    {

      Sql query = Sql.Builder.Append("");
      // COALESCE shows the detail's Caption when there is one and otherwise falls back to the raw
      // Field_Name.
      query.Append(@" SELECT SystemDataChangeDetail.GUID, 
                    COALESCE(Caption, Field_Name) Caption, 
                    Field_Name,
                    Original_Value_Before_Update Old_Value,
                    Value New_Value,
                    User_Name, 
                    First_Name,
                    Last_Name,
                    ActivityDateTime Activity_Date
                    " +
                    "FROM SystemDataChangeDetail" + @"
        " +
        @"JOIN SystemDataChange
                    ON SystemDataChangeDetail.SystemDataChangeGUID
    = SystemDataChange.GUID
        " +
        @"JOIN User_Main 
                    ON SystemDataChange.UserGUID = User_Main.GUID
        ");
      // The record GUID matches SystemRecordReferenceGUID on the change row. Ordering by the
      // Activity_Date alias sorts the page newest first.
      query.Append(@" WHERE SystemRecordReferenceGUID = @0 
                    ORDER BY Activity_Date DESC ",
        _RecordGuid);
      return query;
    }

    private void CreateUnixTimeOnChanges(Page<FieldRecordChangeSet> changes)
    {
      foreach (FieldRecordChangeSet change in changes.Items)
      {
        // The Unix value is derived from the fetched Activity_Date, so it is filled in after the
        // page is loaded.
        change.UnixActivityDate = BaseRecord.ConvertDateTimeToUnix(
          change.Activity_Date,
          false);
      }
    }
  }
}
