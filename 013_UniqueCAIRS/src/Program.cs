using System;
using System.Collections.Generic;
using System.IO;
using Unique.Meta.Util;

namespace Unique.CAIRS
{
    /// <summary>
    /// Console start of the metadata tool: "generate" writes the menu, schema, security, rule and
    /// action metadata that Generate builds to a file; "import" merges such a file into a database.
    /// </summary>
    internal static class Program
    {
        private static int Main(string[] args)
        {
            if (args.Length == 2 && args[0] == "generate")
            {
                var generate = new Generate { _MetaFilePath = args[1] };
                generate.ProgressUpdate += WriteProgress;
                var storages = new List<MetaJSONStorage>
                {
                    generate.GenerateMenuMetadata(),
                    generate.GenerateSchemaMetadata(),
                    generate.GenerateSecurityLimits(),
                    generate.GenerateDeliveryOptions(),
                    generate.GenerateExternalIntegrationDefinition(),
                    generate.GenerateCustomUILayout(),
                    generate.GenerateRuleMetadata(),
                    generate.GenerateActions()
                };
                File.WriteAllText(generate._MetaFilePath, Builder.SerializeObject(storages));
                return 0;
            }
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
            Console.WriteLine("Usage: Unique.CAIRS.exe generate <metadata file>");
            Console.WriteLine("       Unique.CAIRS.exe import <connection string> <metadata file>");
            return 1;
        }

        private static void WriteProgress(int value, string description, int maxValue, bool? canCancel)
        {
            if (!string.IsNullOrEmpty(description)) Console.WriteLine(description);
        }
    }
}
