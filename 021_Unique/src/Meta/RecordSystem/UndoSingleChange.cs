/*
 * Undoes a single change detail. It reads the detail back with old and new values swapped and
 * saves that as a pending change outside any bulk edit. The static UndoChangeSet is the only entry
 * point.
 */
using Unique.CoreBase.Root.DAOCore;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.SystemDataChangeDetail;
using Unique.Framework.Security.Model;
using Unique.Lib.NPoco;
using Unique.Meta.Def;
using Unique.Meta.SystemLibrary;
using Unique.Utilities;

namespace Unique.Meta.RecordSystem
{
  public class UndoSingleChange
  {
    private string _DetailGuid { get; set; }
    private UserPrivileges _UserPrivs { get; set; }
    private DTOBasic _ChangeDetails { get; set; }

    public static FilterChanges UndoChangeSet(string detailGuid,
      UserPrivileges userPrivs)
    {
      UndoSingleChange undoSingleChange = new UndoSingleChange(detailGuid, userPrivs);
      return undoSingleChange.UndoChangeSet();
    }

    private UndoSingleChange(string detailGuid, UserPrivileges userPrivs)
    {
      _DetailGuid = detailGuid;
      _UserPrivs = userPrivs;
      // Loads the detail record by GUID when the object is constructed. The undo itself reads its
      // data through GetChangeQuery.
      _ChangeDetails = DAODataCommand.CommonQuery<DTOBasic>.TrySingle(GuidHelper.ObjectToGuid(detailGuid));
    }

    private FilterChanges UndoChangeSet()
    {
      Sql query = GetChangeQuery();
      MetaChange change = DatabaseCalls.GenericFetchSingle<MetaChange>(query,
        false);
      // An empty bulk GUID saves the reversal as an ordinary pending change, not as part of a bulk
      // edit.
      FilterChanges filterChanges = RecordLibrary.SavePendingChange(change, _UserPrivs, "");
      return filterChanges;
    }

    private Sql GetChangeQuery()
    {
      // This uses the same swapped column mapping as the bulk undo, but selects exactly one detail
      // row by its GUID.
      Sql query = Sql.Builder.Append(
        @"SELECT SystemRecordReferenceGUID RecordGUID, Field_Name FieldName, 
                 Original_Value_Before_Update NewValue, Value OldValue, 
                CAST(OldGUID AS CHAR(36)) NewRawValue, CAST(NewGUID AS CHAR(36)) OldRawValue, 
                SchemaKey RecordType
        FROM SystemDataChange 
        JOIN SystemRecordReference ON SystemRecordReferenceGUID 
        = SystemRecordReference.GUID
        JOIN SystemDataChangeDetail ON SystemDataChange.GUID 
        = SystemDataChangeDetail.SystemDataChangeGUID
        WHERE SystemDataChangeDetail.GUID = @0 ", _DetailGuid);
      return query;
    }
  }
}
