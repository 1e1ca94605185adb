/*
 * Dispatches the tool's console commands: generate is tried first through RunGenerate, then import
 * and update are matched on an exact count of three arguments, and anything else prints usage and
 * exits with 1. Import reads a JSON list of metadata storages from the file and syncs each one
 * with the database in file order. Update picks the single storage holding schema metadata and
 * runs the schema Updater on it between a before-update and an after-update repair pass. The
 * Updater raises the same two repair passes again for each secondary database. Every component
 * reports progress through WriteProgress.
 */
using System;
using System.IO;
using System.Linq;
using Unique.CAIRS.Repairs;
using Unique.Meta.DBTool;
using Unique.Meta.Def;
using Unique.Meta.Util;

namespace Unique.CAIRS
{
    /// <summary>
    /// Console start of the metadata tool: "import" merges a metadata file into a database;
    /// "update" brings a database's schema up to the file's schema metadata (Updater), with the
    /// repairs before and after it, also on each secondary switch database;
    /// "generate" (Program.Generate.cs) writes the menu, schema, security, rule and action metadata
    /// that Generate builds to such a file.
    /// </summary>
    internal static partial class Program
    {
        private static int Main(string[] args)
        {
            // Stays false unless RunGenerate handles the arguments.
            bool handled = false;
            RunGenerate(args, ref handled);
            if (handled) return 0;
            if (args.Length == 3 && args[0] == "import")
            {
                var import = new MetadataImport(args[1], args[2]);
                import.ProgressUpdate += WriteProgress;
                foreach (var storage in MetaJSONStorage.DeserializeToListOfJSON(File.ReadAllText(import._MetaFilePath)))
                {
                    import.SyncMetadataWithDatabase(storage);
                }
                return 0;
            }
            if (args.Length == 3 && args[0] == "update")
            {
                // Single throws when no storage, or more than one, contains a DbSchema item, so
                // the file must hold exactly one schema storage.
                var storage = MetaJSONStorage.DeserializeToListOfJSON(File.ReadAllText(args[2]))
                    .Single(s => s.PrimaryList.Any(m => m.MetadataCategory == (byte)SystemMetadataCategory.DbSchema));
                // The repairs to run are decided against the connection string given in args[1].
                var repairs = Repairs.Repairs.GetNeededRepairs(args[1]);
                repairs.OnProgressUpdate += WriteProgress;
                var updater = new Updater();
                updater.OnProgressUpdate += WriteProgress;
                updater.OnProgressComplete += () => { };
                // These handlers rerun the same repair passes with the same storage around each
                // secondary database, while the primary's passes are called directly below.
                updater.SecondaryBeforeRepairs += () => repairs.RunRepairs(RepairType.BeforeSchemaUpdate, storage);
                updater.SecondaryAfterRepairs += () => repairs.RunRepairs(RepairType.AfterSchemaUpdate, storage);
                repairs.RunRepairs(RepairType.BeforeSchemaUpdate, storage);
                // The returned flag only reports SQL errors; the after-update repairs still run
                // and the summary still prints before it sets the exit code.
                bool hasSqlErrors = updater.Run(args[1], storage, true);
                repairs.RunRepairs(RepairType.AfterSchemaUpdate, storage);
                // Each entry is one database with its passes of schema commands; counts are summed
                // across passes, so passes of 3 and 2 commands with one Error status print "5
                // schema command(s) run, 1 failed".
                foreach (var db in updater.AllSyntaxLists)
                    Console.WriteLine(db.Key + ": " + db.Value.Sum(pass => pass.Count) + " schema command(s) run, "
                        + db.Value.Sum(pass => pass.Count(c => c.Status == (byte)SyntaxStatus.Error)) + " failed");
                return hasSqlErrors ? 1 : 0;
            }
            // Reached for any arguments that no command matched.
            WriteGenerateUsage();
            Console.WriteLine("Usage: Unique.CAIRS.exe import <connection string> <metadata file>");
            Console.WriteLine("Usage: Unique.CAIRS.exe update <connection string> <metadata file>");
            return 1;
        }

        static partial void RunGenerate(string[] args, ref bool handled);

        static partial void WriteGenerateUsage();

        /// <summary>
        /// Only the description is used; progress values, maximum and cancel flag are ignored, and
        /// null or empty descriptions print nothing.
        /// </summary>
        private static void WriteProgress(int value, string description, int maxValue, bool? canCancel)
        {
            if (!string.IsNullOrEmpty(description)) Console.WriteLine(description);
        }
    }
}
