/*
 * Lists and runs the custom commands defined in a cached schema. FetchCommands keeps only the
 * commands whose Action the user's privileges allow, in schema order, and returns an empty list
 * when none qualify. RunCommand builds a command instance from the key alone and leaves any
 * privilege check to that command.
 */
using System;
using System.Collections.Generic;
using Unique.Meta.DBSchema;
using Unique.Meta.Package.Data;
using Unique.Meta.Cache;
using Unique.Utilities;
using Unique.Framework.Security.Model;
using Unique.Meta.Custom;

namespace Unique.Meta.Custom
{
    public class CommandLibrary
    {

        /// <summary>
        /// Allow for users to fetch commands
        /// </summary>
        /// <param name="schemaKey"></param>
        /// <param name="userPrivs"></param>
        /// <returns></returns>
        public static List<CustomCommand> FetchCommands(string schemaKey, UserPrivileges userPrivs)
        {
            RootDefinition xmlRoot = MetadataCache.Instance.FetchSchemaFromCache(schemaKey);

            List<CustomCommand> commands = new List<CustomCommand>();
            foreach (CustomCommand cc in xmlRoot.CustomCommands)
            {
                if (userPrivs.IsActionAllowed(cc.Action))
                {
                    commands.Add(cc);
                }
            }

            return commands;
        }

        public static object RunCommand(CommandArgs command, UserPrivileges userPrivs)
        {
            //get the type of the command
            Type customCommand = Type.GetType("Unique.Meta.Custom." + command.MetadataKey);

            // Type.GetType gets a name with no assembly part, so it finds only types in this
            // assembly or mscorlib. An unknown key gives null and CreateInstance throws
            // ArgumentNullException, and a type not implementing ICommand fails the cast.
            object runCommand = Activator.CreateInstance(customCommand);
            Unique.Meta.Custom.ICommand commandRunner = (Unique.Meta.Custom.ICommand)runCommand;
            CommandArgs overriddenCommand = commandRunner.RunCommand(command, userPrivs);
            return overriddenCommand;
        }
    }

}
