/*
 * Undoes a bulk edit. It reads every change detail linked to the edit with old and new values
 * swapped, records a new bulk edit for the undo, and saves each reversed change as a pending
 * change under that new bulk edit. It returns the collected new changes and undo cells, together
 * with the new bulk edit's pending changes. The static UndoChangeSet is the only entry point.
 */
using System;
using System.Collections.Generic;
using Unique.CoreBase.Root.DAOCore;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.SystemBulkEdit;
using Unique.Framework.Security.Model;
using Unique.Lib.NPoco;
using Unique.Meta.Def;
using Unique.Meta.SystemLibrary;
using Unique.Utilities;

namespace Unique.Meta.RecordSystem
{
  public class UndoBulkChange
  {
    private string _SystemBulkEditGUID { get; set; }
    private UserPrivileges _UserPrivs { get; set; }
    private List<MetaChange> _Changes { get; set; }
    private DTOBasic _BulkRecord { get; set; }

    public static FilterChanges UndoChangeSet(string bulkGuid,
      UserPrivileges userPrivs)
    {
      UndoBulkChange undoBulkChange = new UndoBulkChange(bulkGuid, userPrivs);
      return undoBulkChange.UndoBulkChangeSet();
    }

    private UndoBulkChange(string bulkGuid,
      UserPrivileges userPrivs)
    {
      _SystemBulkEditGUID = bulkGuid;
      _UserPrivs = userPrivs;
    }

    private FilterChanges UndoBulkChangeSet()
    {
      
      Sql query = GetBulkChangeQuery();
      _Changes = DatabaseCalls.GenericFetch<MetaChange>(query,
        false);
      // The first change supplies field and record type for all of them. With no matching rows,
      // there is nothing to undo.
      if (_Changes == null || _Changes.Count == 0)
        return new FilterChanges();
      // The new bulk record is inserted before any change is saved, so every pending change can
      // reference its GUID.
      _BulkRecord = GetNewBulkRecord(_Changes[0], _Changes.Count);
      FilterChanges filterChanges = new FilterChanges();
      foreach (MetaChange change in _Changes)
      {
        FilterChanges bulkChanges = RecordLibrary.SavePendingChangeForBulk(
          change,
          _UserPrivs,
          _BulkRecord.GUID.ToString());

        // The results of each per-change save are merged into one FilterChanges, and its Changes
        // list is then replaced with the full pending set for the new bulk edit.
        filterChanges.NewChanges.AddRange(bulkChanges.NewChanges);
        filterChanges.UndoCells.AddRange(bulkChanges.UndoCells);
      }
      filterChanges.Changes = BulkEditRecord.GetBulkPendingChanges(_BulkRecord.GUID);
      return filterChanges;
    }

    private DTOBasic GetNewBulkRecord(MetaChange change, int recordCount)
    {
      // TotalRecords is the number of fetched change rows. FieldName and MenuKey come from the
      // first change only.
      DTOBasic bulkRecord = new DTOBasic()
      {
        GUID = Guid.NewGuid(),
        UserGUID = _UserPrivs.UserGUID,
        FieldName = change.FieldName,
        NewValue = "This is a bulk undo",
        MenuKey = change.RecordType,
        MenuData = "",
        TotalRecords = recordCount,
      };
      DAODataCommand.CommonTableQuery<DTOBasic>.Insert(bulkRecord);
      return bulkRecord;
    }

    private Sql GetBulkChangeQuery()
    {
      // Old and new columns are swapped on purpose: the stored original value becomes NewValue and
      // the current value becomes OldValue, for both text and GUID forms, so saving the change
      // writes the earlier value back.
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
        JOIN BulkEditDataChangeAssoc ON SystemDataChange.GUID 
        = BulkEditDataChangeAssoc.SystemDataChangeGUID
        WHERE SystemBulkEditGUID = @0 ", _SystemBulkEditGUID);
      return query;
    }
  }
}
