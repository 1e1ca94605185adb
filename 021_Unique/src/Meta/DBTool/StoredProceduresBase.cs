using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Unique.DBCommandTools;
using Unique.Meta.DBTool;
using Unique.Utilities;

namespace Unique.CoreBase.Schema
{
    /// <summary>
    /// Builds every stored procedure that the schema defines (the classes derived from
    /// StoredProcedure.StoredProcedureBase, held by the schema assembly above this one and found
    /// among the loaded assemblies) in the current database: an existing procedure of the same name
    /// is dropped first, because CREATE PROCEDURE fails when the name is taken.
    /// </summary>
    public static class StoredProceduresBase
    {
        /// <summary>
        /// A procedure that fails does not stop the others. Each failure is returned with the
        /// procedure's name.
        /// </summary>
        public static List<Tuple<string, UniqueException>> BuildStoredProcedures()
        {
            var failures = new List<Tuple<string, UniqueException>>();
            DBCommandTool command = new DBCommandTool(Updater.GetDbUtility().ConnString);

            foreach (Type type in AppDomain.CurrentDomain.GetAssemblies().SelectMany(LoadableTypes).Where(IsProcedure))
            {
                object procedure = Activator.CreateInstance(type);
                string name = (string)type.GetProperty("ProcedureName").GetValue(procedure);
                string error = command.RUN_RAW_CMD("IF OBJECT_ID(" + SyntaxText.Literal(name) + ", 'P') IS NOT NULL " +
                                                   (string)type.GetMethod("GetDeleteStoredProcedureCommand", Type.EmptyTypes).Invoke(procedure, null));
                if (error == string.Empty)
                {
                    error = command.RUN_RAW_CMD((string)type.GetMethod("GetStoredProcedureText", Type.EmptyTypes).Invoke(procedure, null));
                }
                if (error != string.Empty)
                {
                    failures.Add(Tuple.Create(name, new UniqueException("Unable to create the stored procedure " + name + ".", new Exception(error))));
                }
            }
            return failures;
        }

        private static bool IsProcedure(Type type)
        {
            if (type.IsAbstract || type.ContainsGenericParameters) return false;
            for (Type baseType = type.BaseType; baseType != null; baseType = baseType.BaseType)
            {
                if (baseType.Name.StartsWith("StoredProcedureBase") && baseType.DeclaringType != null && baseType.DeclaringType.Name == "StoredProcedure") return true;
            }
            return false;
        }

        private static IEnumerable<Type> LoadableTypes(Assembly assembly)
        {
            try
            {
                return assembly.GetTypes();
            }
            catch (ReflectionTypeLoadException e)
            {
                return e.Types.Where(t => t != null);
            }
        }
    }
}
