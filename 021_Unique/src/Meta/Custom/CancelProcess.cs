/*
 * Cancels a service-manager process for one record. After a privilege check, it deletes the
 * record's ServiceManagerRunTime rows and makes sure one cancellation row exists for the same
 * GUID. RunCommand reports the outcome through the returned args and does not throw.
 */
using Unique.Meta.DBSchema;
using Unique.Framework.Security.Model;
using Unique.DTO.Table.ServiceManagerCancellation;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.Meta.Custom
{
    public class CancelProcess : ICommand
    {
        public static CustomCommand GetMetadata(string actionKey)
        {
            CustomCommand cmd = new CustomCommand("CancelProcess", "Cancel Process", actionKey, true, true);
            return cmd;
        }

        public CommandArgs RunCommand(CommandArgs args, UserPrivileges userPrivs)
        {
            // The action key from args decides permission. Without that permission nothing is
            // deleted or inserted, and Status is set to Error.
            if (userPrivs.IsActionAllowed(args.ActionKey))
            {
                CommandAction(args.RecordGuid);
                args.Message = "Process Cancelled";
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
            // Removes every run-time row for this GUID first, so no run-time row for it is left
            // once the cancellation row is written.
            Sql sqlDelete = Sql.Builder.Append("DELETE ServiceManagerRunTime WHERE ServiceManagerGUID = @0", recordGuid);
            DatabaseCalls.ExecuteSimpleQuery(sqlDelete);

            // Inserts only when no cancellation row already exists, so cancelling the same process
            // twice still leaves a single row.
            DTOBasic checkCancelExistence = CommonQuery<DTOBasic>.TrySingle(recordGuid, "ServiceManagerGUID");
            if (checkCancelExistence == null)
            {
                checkCancelExistence = new DTOBasic
                {                    
                    ServiceManagerGUID = GuidRegex.TryCastStringToGuid(recordGuid).Value
                };
                CommonTableQuery<DTOBasic>.Insert(checkCancelExistence);  
            }
            
        }
    }
}
