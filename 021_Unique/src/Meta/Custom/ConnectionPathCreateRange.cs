/*
 * Defines the Create Range command for connection paths. GetMetadata marks it as needing
 * confirmation, and RunCommand returns the arguments with a completion message.
 */
using Unique.Meta.DBSchema;
using Unique.Framework.Security.Model;

namespace Unique.Meta.Custom
{
    public class ConnectionPathCreateRange : ICommand
    {
        public static CustomCommand GetMetadata(string actionKey)
        {
            CustomCommand cmd = new CustomCommand()
                            {
                                Key = "ConnectionPathCreateRange",
                                Action = actionKey,
                                Caption = "Create Range",
                                ConfirmFirst = true
                            };
            return cmd;
        }

        /// <summary>
        /// Sets only Message. Status keeps whatever value the caller placed in args, and no
        /// privilege check or data change happens here.
        /// </summary>
        public CommandArgs RunCommand(CommandArgs args, UserPrivileges userPrivs)
        {
            args.Message = "Create Range completed.";
            return args;
        }
    }
}
