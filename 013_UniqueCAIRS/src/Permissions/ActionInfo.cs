/*
 * Uses reflection to find concrete classes that implement IClsDataDefinition in one module of the
 * assembly that defines IClsWorkFlowDataComponent, creates an instance of each, and collects each
 * table or view name together with its set of action class names. It then writes those pairs as a
 * fixed-width text report, with totals and a list of the tables that have no actions.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Reflection;
using Unique.CAIRS.Common;
using Unique.CAIRS.Common.Schema;
using Unique.CAIRS.Common.Search;
using Unique.CAIRS.Common.Search.Criteria.Field;
using Unique.Utilities;
using Unique.Utilities.Search;

namespace Unique.CAIRS.Permissions
{
    public class ActionInfo
    {
        public static bool GetActionsClasses()
        {
            ReflectionHelper helper = new ReflectionHelper();
            // Only modules[0] is searched below; GetModules(false) leaves out resource modules.
            Module[] modules = Assembly.GetAssembly(typeof(IClsWorkFlowDataComponent)).GetModules(false);
            string currentInterfaceName = typeof(IClsDataDefinition).Name;
            // Types are matched by the interface name as a string, not by the Type itself.
            List<Type> modTypes = helper.ReturnAllClassTypesMatchingInterfaceInModule(modules[0],
                currentInterfaceName);
            Dictionary<string, HashSet<string>> tablesAndActions = new Dictionary<string, HashSet<string>>();
            List<IClsDataDefinition> NoTableInstances = new List<IClsDataDefinition>();
            foreach (Type type in modTypes)
            {
                // Abstract types are skipped because Activator cannot create them; any remaining
                // type without a public parameterless constructor makes CreateInstance throw.
                if (type.IsAbstract) continue;

                IClsDataDefinition defObj = (IClsDataDefinition)Activator.CreateInstance(type);
                // Definitions with no table or view name are set aside and left out of the report.
                if (String.IsNullOrEmpty(defObj.TableOrViewName))
                {
                    NoTableInstances.Add(defObj);
                    continue;
                }

                var actionClasses = defObj.GetMetaProperties().ActionClass;
                // Dictionary.Add throws ArgumentException when two definitions report the same
                // name, which stops the run before any file is written.
                tablesAndActions.Add(defObj.TableOrViewName, actionClasses);

            }

            PrintActionsToFile(tablesAndActions);

            return true;
        }

        private static void PrintActionsToFile(Dictionary<string, HashSet<string>> tablesAndActions)
        {
            // The relative path resolves against the current working directory, and an existing
            // file there is overwritten.
            using (StreamWriter writeFile = new StreamWriter("actionclasses.txt"))
            {
                writeFile.WriteLine(String.Format("{0,-60}   {1, -60}", "Tablename", "ActionClass"));
                int itemCount;
                HashSet<String> allActions = new HashSet<string>();
                HashSet<string> tablesMissingActions = new HashSet<string>();
                foreach (var pair in tablesAndActions.OrderBy(i=>i.Key))
                {
                    writeFile.WriteLine(new String('-', 120));
                    itemCount = 0;
                    // Tables with an empty action set are gathered here and listed after the
                    // totals.
                    if(pair.Value.Count <= 0)
                        tablesMissingActions.Add(pair.Key);
                    foreach (var actionclass in pair.Value)
                    {
                        allActions.Add(actionclass);
                        // The table name is printed only on the first row of its group; for a
                        // table with three actions, three rows are written and the second and
                        // third have a blank left column.
                        if (itemCount == 0)
                            writeFile.WriteLine(String.Format("{0,-60} | {1,-60}",
                                $"{pair.Key}",
                                $"{actionclass}"));
                        else
                            writeFile.WriteLine(String.Format("{0,-60} | {1,-60}",
                                  "",
                                  $"{actionclass}"));
                        itemCount += 1;
                    }
                }
                writeFile.WriteLine(new String('-', 120));
                writeFile.WriteLine(new String('-', 120));

                // allActions is a set, so this is the number of distinct action class names across
                // all tables.
                writeFile.WriteLine(String.Format("{0,-60}   {1, -60}", $"{tablesAndActions.Count} Tables", $"{allActions.Count()} ActionClasses"));
                if (tablesMissingActions.Any())
                {
                    writeFile.WriteLine();
                    writeFile.WriteLine(new String('-', 120));
                    writeFile.WriteLine(String.Format("{0,-60}", $"{tablesMissingActions.Count} Table(s) missing actions"));
                    foreach (string tableName in tablesMissingActions)
                    {
                        writeFile.WriteLine(String.Format("{0,-60}",
                            $"{tableName}"));
                    }
                }
            }
        }
    }
}
