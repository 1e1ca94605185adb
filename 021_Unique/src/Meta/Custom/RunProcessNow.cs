/*
 * Requests an immediate run of a service-manager process. Once the user's privileges allow the
 * action, it makes sure a ServiceManagerRunTime row exists for the record's GUID. Results go back
 * in args, and a denied request sets Status to Error instead of throwing.
 */
using Unique.Meta.Util;
using Unique.DTO.Table;
using Unique.Lib.Model.Display;
using System;
using Unique.Utilities;
using Unique.Lib.Model.Display.Miscellaneous;
using Unique.Lib.Model.Display.ExtensionMethods;
using Unique.Meta.Def;
using Unique.Meta.DBSchema;
using Unique.Framework.Security.Model;
using Unique.DTO.Table.ServiceManagerRunTime;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.Meta.Custom
{
    public class RunProcessNow : ICommand
    {
        public static CustomCommand GetMetadata(string actionKey)
        {
            CustomCommand cmd = new CustomCommand("RunProcessNow", "Run Process Now", actionKey, true, true);
            return cmd;
        }

        public CommandArgs RunCommand(CommandArgs args, UserPrivileges userPrivs)
        {
            // Only the privilege check gates the insert. A Completed status means the run-time row
            // is in place, not that the process has finished.
            if (userPrivs.IsActionAllowed(args.ActionKey))
            {
                CommandAction(args.RecordGuid);
                args.Message = "Initializing Process";
                args.Status = CommandStatus.Completed;
                return args;
            }
            else
            {
                args.Message = "You do not have permission to run this command.";
                args.Status = CommandStatus.Error;
                return args;
            }
        }

        private void CommandAction(string recordGuid)
        {
            // Looks up an existing run-time row by ServiceManagerGUID and writes nothing if one
            // exists, so repeated requests do not create duplicate rows.
            DTOBasic checkRunTimeExistence = CommonQuery<DTOBasic>.TrySingle(recordGuid, "ServiceManagerGUID");
            if (checkRunTimeExistence == null)
            {
                // The new row gets its own fresh GUID, while ServiceManagerGUID links it back to
                // the requested record.
                checkRunTimeExistence = new DTOBasic
                {
                    GUID = Guid.NewGuid(),
                    ServiceManagerGUID = GuidRegex.TryCastStringToGuid(recordGuid).Value
                };
                CommonTableQuery<DTOBasic>.Insert(checkRunTimeExistence);
            }
        }
    }
}
