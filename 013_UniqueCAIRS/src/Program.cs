using System;
using System.IO;
using Unique.Meta.Util;

namespace Unique.CAIRS
{
    /// <summary>
    /// Console start of the metadata tool: "import" merges a metadata file into a database;
    /// "generate" (Program.Generate.cs) writes the menu, schema, security, rule and action metadata
    /// that Generate builds to such a file.
    /// </summary>
    internal static partial class Program
    {
        private static int Main(string[] args)
        {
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
            WriteGenerateUsage();
            Console.WriteLine("Usage: Unique.CAIRS.exe import <connection string> <metadata file>");
            return 1;
        }

        static partial void RunGenerate(string[] args, ref bool handled);

        static partial void WriteGenerateUsage();

        private static void WriteProgress(int value, string description, int maxValue, bool? canCancel)
        {
            if (!string.IsNullOrEmpty(description)) Console.WriteLine(description);
        }
    }
}
