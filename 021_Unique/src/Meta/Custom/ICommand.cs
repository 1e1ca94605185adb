using Unique.Framework.Security.Model;

namespace Unique.Meta.Custom
{
    /// <summary>
    /// A custom command of a schema (CustomCommand), run by CommandLibrary.RunCommand for the user
    /// with the arguments the client sent; it returns them with its status, message and result set.
    /// </summary>
    public interface ICommand
    {
        CommandArgs RunCommand(CommandArgs args, UserPrivileges userPrivs);
    }
}
