/*
 * Builds a PendingChangesModel of three records and feeds it changes, details and users in one
 * AddSupportingData call. Changes attach to their record by SystemRecordReferenceGUID, details to
 * their change by SystemDataChangeGUID, and users by UserGUID. FilteredRecordList keeps the
 * records that got a change. The test then flips one change's status to check the approval query.
 * Last, it merges the model into a fresh one to check which lists are copied and that each copied
 * record is reparented.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.DTO.Table.SystemDataChange;
using Unique.Framework.Logging.Model;
using Xunit;
using ChangeDTO = Unique.DTO.Table.SystemDataChange.DTOBasic;
using DetailDTO = Unique.DTO.Table.SystemDataChangeDetail.DTOBasic;
using RecordReference = Unique.DTO.Table.SystemRecordReference.DTOBasic;
using UserDTO = Unique.DTO.Table.UserLookup.DTOBasic;

namespace Unique.Tests
{
    public class PendingChangesModelTests
    {
        [Fact]
        public void ChangesAreGroupedUnderTheirRecordsNewestFirstWithDetailsAndUser()
        {
            var set = new RecordReference { GUID = Guid.NewGuid(), SchemaKey = "StandardSetDevice" };
            var button = new RecordReference { GUID = Guid.NewGuid(), SchemaKey = "StandardButton" };
            var untouched = new RecordReference { GUID = Guid.NewGuid(), SchemaKey = "StandardFeature" };
            var user = new UserDTO { GUID = Guid.NewGuid(), UserName = "jdoe" };

            var model = new PendingChangesModel(true);
            model.AddChild(new PendingChangeRecordModel(set, true));
            model.AddChild(new PendingChangeRecordModel(button, false));
            model.AddChild(new PendingChangeRecordModel(untouched, true));

            var older = new ChangeDTO { GUID = Guid.NewGuid(), SystemRecordReferenceGUID = set.GUID, UserGUID = user.GUID, ActivityDateTime = new DateTime(2020, 1, 1), ChangeStatus = (byte)ChangeStatus.Pending };
            var newer = new ChangeDTO { GUID = Guid.NewGuid(), SystemRecordReferenceGUID = set.GUID, UserGUID = user.GUID, ActivityDateTime = new DateTime(2020, 1, 2), ChangeStatus = (byte)ChangeStatus.Ready_to_Sync };
            // Its UserGUID matches no user passed in, so this change gets no User.
            var buttonChange = new ChangeDTO { GUID = Guid.NewGuid(), SystemRecordReferenceGUID = button.GUID, UserGUID = Guid.NewGuid(), ActivityDateTime = new DateTime(2020, 1, 3), ChangeStatus = (byte)ChangeStatus.Ready_to_Sync };
            // Points at a record the model never got, so it lands under no record.
            var otherRecordChange = new ChangeDTO { GUID = Guid.NewGuid(), SystemRecordReferenceGUID = Guid.NewGuid(), UserGUID = user.GUID, ActivityDateTime = new DateTime(2020, 1, 4) };
            var detail = new DetailDTO { GUID = Guid.NewGuid(), SystemDataChangeGUID = older.GUID, FieldName = "Description", Value = "Lobby" };

            // The changes are passed out of time order, so the newest-first order of each record's
            // list comes from the model, not the input.
            model.AddSupportingData(new List<ChangeDTO> { older, buttonChange, newer, otherRecordChange }, new List<DetailDTO> { detail }, new List<UserDTO> { user });

            // Only records with changes are listed, in load order; a change of a record not in the list is dropped.
            Assert.Equal(new[] { set.GUID, button.GUID }, model.FilteredRecordList.Select(r => r.DTO.GUID).ToArray());
            var setRecord = model.FilteredRecordList[0];
            Assert.Same(model, setRecord.Parent);
            // The change with the later ActivityDateTime comes first, so index 1 is the older
            // change, the one that owns the detail.
            Assert.Equal(new[] { newer.GUID, older.GUID }, setRecord.ChangeList.Select(c => c.DTO.GUID).ToArray());
            Assert.Same(detail, setRecord.ChangeList[1].DetailList.Single());
            Assert.Same(user, setRecord.ChangeList[1].User);
            Assert.Null(model.FilteredRecordList[1].ChangeList[0].User);
            // Three changes: the two on the set record and the button's one; the change on the
            // unknown record is not counted, and the untouched record adds none.
            Assert.Equal("2 records with 3 pending changes", model.GetStatusText());

            // The older change (Pending) awaits approval; once approved (Ready_to_Sync) none does.
            Assert.True(model.HasRecordsPendingApproval());
            setRecord.ChangeList[1].ChangeStatus = ChangeStatus.Ready_to_Sync;
            Assert.False(model.HasRecordsPendingApproval());

            // A merge copies the records the target lacks; a model not loaded yet does not merge.
            var copy = new PendingChangesModel(true);
            Assert.False(copy.Merge(null));
            Assert.True(copy.Merge(model));
            // RecordList keeps all three records, the one without changes too, while the filtered
            // list still holds two.
            Assert.Equal(3, copy.RecordList.Count);
            Assert.Equal(2, copy.FilteredRecordList.Count);
            Assert.All(copy.RecordList, r => Assert.Same(copy, r.Parent));
        }
    }
}
