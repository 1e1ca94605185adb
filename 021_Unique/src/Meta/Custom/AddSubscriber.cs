/*
 * Declares the Add Subscriber custom command. GetMetadata supplies its menu metadata, and
 * RunCommand hands the same arguments back marked Incomplete.
 */
using Unique.Meta.DBSchema;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using System;
using Unique.Meta.Def;
using Unique.DTO.Table;

namespace Unique.Meta.Custom
{
    public class AddSubscriber : ICommand
    {
        /// <summary>
        /// Builds the metadata with the caller's action key, and ConfirmFirst asks for confirmation
        /// before the command runs.
        /// </summary>
        public static CustomCommand GetMetadata(string actionKey)
        {
            CustomCommand cmd = new CustomCommand()
                            {
                                Key = "AddSubscriber",
                                Action = actionKey,
                                Caption = "Add Subscriber",
                                ConfirmFirst = true
                            };
            return cmd;
        }

        /// <summary>
        /// Makes no privilege check and no database call, so only Message and Status on args
        /// change.
        /// </summary>
        public CommandArgs RunCommand(CommandArgs args, UserPrivileges userPrivs)
        {
            args.Message = "Add Subscriber Command is not implemented.";
            args.Status = CommandStatus.Incomplete;
            return args;
        }
    }
}
