/*
 * Supplies the CustomCommand metadata for updating a number plan range; RunCommand sets only a
 * fixed message on the args it receives and returns them otherwise unchanged.
 */
using Unique.Meta.DBSchema;
using Unique.Framework.Security.Model;
using System;

namespace Unique.Meta.Custom
{
    public class UpdateNumberPlanRange : Unique.Meta.Custom.ICommand
    {
        public static CustomCommand GetMetadata(string actionKey)
        {
            CustomCommand cc = new CustomCommand(CommandConstants.UpdateNumberPlanRange, CommandConstants.UnprCaption, actionKey, true, false);
            return cc;
        }

        public CommandArgs RunCommand(CommandArgs args, UserPrivileges userPrivs)
        {
			args.Message = "Modified Number Plan Range";
			return args;
        }
    }
}
