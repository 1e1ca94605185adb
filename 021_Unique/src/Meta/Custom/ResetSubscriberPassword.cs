/*
 * Resets one subscriber's password to the Default_Subscriber_Password system setting. After the
 * action check it reads that setting, loads the subscriber by RecordGuid, and stores the encrypted
 * default with Password_Reset set. It then returns a Completed status with the password in the
 * message. An unknown subscriber or a refused action gives an Error status.
 */
using Unique.Meta.DBSchema;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.Utilities;
using Unique.Meta.SQLBuilder;
using Unique.Meta.Common;

namespace Unique.Meta.Custom
{
    public class ResetSubscriberPassword : Unique.Meta.Custom.ICommand
    {
        public static CustomCommand GetMetadata(string actionKey)
        {
            CustomCommand cc = new CustomCommand(CommandConstants.ResetSubscriberPassword, CommandConstants.RspCaption, actionKey, true, true);
            return cc;
        }

        public CommandArgs RunCommand(CommandArgs args, UserPrivileges userPrivs)
        {
            // CommandLibrary.RunCommand does not check privileges, so the command checks its own
            // ActionKey.
            if (userPrivs.IsActionAllowed(args.ActionKey))
            {
                //get the default password
                SystemSetting passSetting = CairsSqlServerDB.Record<SystemSetting>.SingleOrDefault(" WHERE Setting_Name = @0 ", "Default_Subscriber_Password");
                string password = passSetting.Setting_Value;


                //encrypt the password and update needed records
                Encrypt encrypt = new Encrypt();

                var subscriber = CairsSqlServerDB.Record<SubscriberMain>.SingleOrDefault(" WHERE GUID = @0 ", args.RecordGuid);
                if (subscriber == null)
                {
                    args.Message = "Subscriber not found.";
                    args.Status = CommandStatus.Error;
                    return args;
                }
                subscriber.Password_Reset = true;
                // The user name is passed to EncryptText along with the password, and one Update
                // writes both Password_Reset and the new value.
                subscriber.Password = encrypt.EncryptText(password, subscriber.User_Name);

                subscriber.Update();

                args.Message = "Password reset to " + password;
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
    }
}
