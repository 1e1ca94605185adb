/*
 * Supplies the CustomCommand metadata for deleting a number plan range; RunCommand sets only a
 * fixed message on the args it receives and returns them otherwise unchanged.
 */
using Unique.Meta.DBSchema;
using Unique.Framework.Security.Model;
using System;

namespace Unique.Meta.Custom
{
    public class DeleteNumberPlanRange : Unique.Meta.Custom.ICommand
    {
        public static CustomCommand GetMetadata(string actionKey)
        {
            CustomCommand cc = new CustomCommand(CommandConstants.DeleteNumberPlanRange, CommandConstants.DnprCaption, actionKey, true, false);
            return cc;
        }

        public CommandArgs RunCommand(CommandArgs args, UserPrivileges userPrivs)
        {
			args.Message = "Deleted the Number Plan Range";
			return args;
        }
    }
}
