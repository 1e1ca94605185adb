/*
 * Copies a profile and its association rows under a new name. RunCommand checks the action
 * privilege, loads the source profile, prefixes its name with "Copy of " and stops if that name is
 * already taken. It then creates the new profile and copies the menu, action, work-center,
 * administrator and switch associations onto it. If copying the associations throws, every row
 * already written for the new profile is deleted and the error is returned in args. On success,
 * the new profile's GUID comes back as a one-row result set.
 */
using Unique.Meta.Package.Data;
using Unique.Meta.DBSchema;
using Unique.Lib.Model.Display;
using Unique.Meta.Def;
using Unique.Framework.Security.Model;
using System;
using Unique.DTO.Table;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;

namespace Unique.Meta.Custom
{
    public class CopyProfile : ICommand
    {
        public static CustomCommand GetMetadata(string actionKey)
        {
            CustomCommand cmd = new CustomCommand("CopyProfile", "Copy Profile", actionKey, true, true);
            return cmd;
        }

        public CommandArgs RunCommand(CommandArgs args, UserPrivileges userPrivs)
        {
            // The source GUID is captured first because later steps read originalRecord.GUID as
            // the new profile's key, while the association copies still need the source key.
            Guid originalGuid = GuidHelper.ObjectToGuid(args.RecordGuid);
            if (userPrivs.IsActionAllowed(args.ActionKey))
            {
                //get original record.
                Unique.DTO.Table.ProfileMain.DTOBasic originalRecord = CommonQuery<Unique.DTO.Table.ProfileMain.DTOBasic>.Single(originalGuid);
                // Renames the loaded object in memory. For example, Sales becomes Copy of Sales;
                // copying Sales again while Copy of Sales exists fails at the check below until
                // that profile is renamed.
                originalRecord.ProfileName = "Copy of " + originalRecord.ProfileName;

                //ensure no profile name conflicts 
                Lib.Model.Display.Profile_Main record = CairsSqlServerDB.Record<Lib.Model.Display.Profile_Main>.SingleOrDefault(" WHERE Profile_Name = @0 ", originalRecord.ProfileName);
                if (record != null)
                {
                    args.Message = "The profile name, " + originalRecord.ProfileName + " is already in use.  Please rename that profile before making another copy.";
                    args.Status = CommandStatus.Error;
                    return args;
                }

                //copy related records.
                CopyRecord<Unique.DTO.Table.ProfileMain.DTOBasic> copyProfile = new CopyRecord<Unique.DTO.Table.ProfileMain.DTOBasic>("Profile_Main", userPrivs);
                copyProfile.CreateRecord(originalRecord);

                // Only the association copying is inside the try, and its outcome decides whether
                // cleanup runs before an error is reported.
                try
                {
                    CopyProfileAssociations(originalGuid, originalRecord.GUID);
                }
                catch (Exception e)
                {
                    //delete any copied records if the copy has failed.
                    DeleteCopiedRecordsOnFailure(originalRecord.GUID);
                    args.Message = "An error occurred during Profile Copy. " + e.Message;
                    args.Status = CommandStatus.Error;
                    return args;
                }

                args.Message = originalRecord.ProfileName + " created.";
                args.Status = CommandStatus.Completed;
                args.ResultSet = GetReturnInfo(originalRecord.GUID);
                return args;
            }
            else
            {
                // Unlike the status-based error above, a user without permission gets an exception
                // rather than an Error status.
                throw new UniqueException("You do not have permission to run this command.");
            }
        }

        /// <summary>
        /// Copies each association table in a fixed order. A throw in any step skips the remaining
        /// steps; the caller's cleanup then removes the rows inserted so far.
        /// </summary>
        private void CopyProfileAssociations(Guid originalGuid, Guid copyGuid)
        {
            CopyProfileMenuAssoc(originalGuid, copyGuid);
            CopyProfileActionAssoc(originalGuid, copyGuid);
            CopyProfileWorkCenterAssoc(originalGuid, copyGuid);
            CopyProfileAdministratorAssoc(originalGuid, copyGuid);
            CopyProfileSwitchAssoc(originalGuid, copyGuid);
        }

        /// <summary>
        /// Loads every menu association of the source profile and points each one at the copy. Each
        /// row also gets a new GUID so it does not collide with the source row, and the whole list
        /// is then inserted in one call.
        /// </summary>
        private void CopyProfileMenuAssoc(Guid originalGuid, Guid copyGuid)
        {
            var records = CommonQuery<Unique.DTO.Table.ProfileMenuAssoc.DTOBasic>.List(originalGuid, "ProfileGUID");
            foreach (var assoc in records)
            {
                assoc.ProfileGUID = copyGuid;
                assoc.GUID = Guid.NewGuid();
            }

            CommonTableQuery<Unique.DTO.Table.ProfileMenuAssoc.DTOBasic>.Insert(records);
        }


        /// <summary>
        /// Same pattern as the menu copy, applied to action associations.
        /// </summary>
        private void CopyProfileActionAssoc(Guid originalGuid, Guid copyGuid)
        {
            var records = CommonQuery<Unique.DTO.Table.ProfileActionAssoc.DTOBasic>.List(originalGuid, "ProfileGUID");
            foreach (var assoc in records)
            {
                assoc.ProfileGUID = copyGuid;
                assoc.GUID = Guid.NewGuid();
            }

            CommonTableQuery<Unique.DTO.Table.ProfileActionAssoc.DTOBasic>.Insert(records);
        }


        /// <summary>
        /// Same pattern as the menu copy, applied to work-center associations.
        /// </summary>
        private void CopyProfileWorkCenterAssoc(Guid originalGuid, Guid copyGuid)
        {
            var records = CommonQuery<Unique.DTO.Table.ProfileWorkCenterAssoc.DTOBasic>.List(originalGuid, "ProfileGUID");
            foreach (var assoc in records)
            {
                assoc.ProfileGUID = copyGuid;
                assoc.GUID = Guid.NewGuid();
            }

            CommonTableQuery<Unique.DTO.Table.ProfileWorkCenterAssoc.DTOBasic>.Insert(records);
        }


        /// <summary>
        /// Points administrator rows at the copy. Unlike the other copies, each row keeps the GUID
        /// it had on the source profile.
        /// </summary>
        private void CopyProfileAdministratorAssoc(Guid originalGuid, Guid copyGuid)
        {
            var records = CommonQuery<Unique.DTO.Table.ProfileAdministrator.DTOBasic>.List(originalGuid, "ProfileGUID");
            foreach (var assoc in records)
            {
                assoc.ProfileGUID = copyGuid;
            }

            CommonTableQuery<Unique.DTO.Table.ProfileAdministrator.DTOBasic>.Insert(records);
        }

        /// <summary>
        /// Same pattern as the menu copy, applied to switch associations.
        /// </summary>
        private void CopyProfileSwitchAssoc(Guid originalGuid, Guid copyGuid)
        {
            var records = CommonQuery<Unique.DTO.Table.ProfileSwitchAssoc.DTOBasic>.List(originalGuid, "ProfileGUID");
            foreach (var assoc in records)
            {
                assoc.ProfileGUID = copyGuid;
                assoc.GUID = Guid.NewGuid();
            }

            CommonTableQuery<Unique.DTO.Table.ProfileSwitchAssoc.DTOBasic>.Insert(records);
        }

        /// <summary>
        /// Deletes rows by ProfileGUID from all five association tables, then deletes the
        /// Profile_Main row, so no association rows are left pointing at a removed profile. Tables
        /// with no copied rows simply match nothing.
        /// </summary>
        private void DeleteCopiedRecordsOnFailure(Guid copyGuid)
        {
            CairsSqlServerDB.Record<ProfileMenuAssoc>.Delete(" WHERE ProfileGUID = @0 ", copyGuid);
            CairsSqlServerDB.Record<ProfileActionAssoc>.Delete(" WHERE ProfileGUID = @0 ", copyGuid);
            CairsSqlServerDB.Record<ProfileWorkCenterAssoc>.Delete(" WHERE ProfileGUID = @0 ", copyGuid);
            CairsSqlServerDB.Record<ProfileAdministrator>.Delete(" WHERE ProfileGUID = @0 ", copyGuid);
            CairsSqlServerDB.Record<ProfileSwitchAssoc>.Delete(" WHERE ProfileGUID = @0 ", copyGuid);

            CairsSqlServerDB.Record<Lib.Model.Display.Profile_Main>.Delete(" WHERE GUID = @0 ", copyGuid);
        }

        /// <summary>
        /// Builds a result set with one GUID column and one row holding the new profile's GUID. It
        /// relies on GetNewMetaSet providing a table at index 0.
        /// </summary>
        public MetaSet GetReturnInfo(Guid copyGuid)
        {
            MetaSet resultTable = MetaSet.GetNewMetaSet();
            resultTable.Tables[0].Columns.Add(new MetaColumn()
            {
                DBFieldKey = "GUID",
            });

            MetaRow row = new MetaRow(false)
            {
                Data = new System.Collections.Generic.List<object> {
                    copyGuid
                }
            };

            resultTable.Tables[0].Rows.Add(row);
            return resultTable;
        }
    }
}
