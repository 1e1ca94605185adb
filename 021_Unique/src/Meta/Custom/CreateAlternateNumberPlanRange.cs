/*
 * Supplies the CustomCommand metadata for the alternate range command; running it only writes a
 * fixed message into the given args and returns them, with Status and ResultSet unchanged.
 */
using Unique.Meta.DBSchema;
using Unique.Framework.Security.Model;
using System;

namespace Unique.Meta.Custom
{
    public class CreateAlternateNumberPlanRange : Unique.Meta.Custom.ICommand
    {
        public static CustomCommand GetMetadata(string actionKey)
        {
            CustomCommand cc = new CustomCommand(CommandConstants.CreateAlternateNumberPlanRange, CommandConstants.CanprCaption, actionKey, true, false);
            return cc;
        }

        public CommandArgs RunCommand(CommandArgs args, UserPrivileges userPrivs)
        {
				args.Message = "Created an Alternate Number Plan Range";
				return args;
        }
    }
}
