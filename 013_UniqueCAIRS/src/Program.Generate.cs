/*
 * RunGenerate acts only on exactly two arguments whose first is "generate"; for anything else it
 * returns with handled still false, so Main goes on to its other commands. For a match it builds a
 * Generate bound to the metadata file path, sends its progress to the console, and collects the
 * eight metadata storages in a fixed order. It then serializes that list into the file and tells
 * Main the command is done.
 */
using System;
using System.Collections.Generic;
using System.IO;
using Unique.Meta.Util;

namespace Unique.CAIRS
{
    /// <summary>The metadata tool's "generate" command (built together with Generate.cs).</summary>
    internal static partial class Program
    {
        static partial void RunGenerate(string[] args, ref bool handled)
        {
            if (args.Length != 2 || args[0] != "generate") return;
            var generate = new Generate { _MetaFilePath = args[1] };
            generate.ProgressUpdate += WriteProgress;
            // The order of this list is the order of the storages in the written file.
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
            // WriteAllText replaces any existing contents of the metadata file.
            File.WriteAllText(generate._MetaFilePath, Builder.SerializeObject(storages));
            // Set only after the write returns, so an exception while generating or writing leaves
            // handled false.
            handled = true;
        }

        static partial void WriteGenerateUsage()
        {
            Console.WriteLine("Usage: Unique.CAIRS.exe generate <metadata file>");
        }
    }
}
