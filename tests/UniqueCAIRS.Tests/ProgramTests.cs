/*
 * Calls the metadata tool's Main by reflection with console output captured, then checks the exit
 * code and the printed text. The import test builds empty metadata and SecondaryDatabase tables,
 * so no secondary database takes part. It writes a one-entry metadata file to a temp path and
 * checks that the menu entry lands in the database.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Unique.Meta.Def;
using Unique.Meta.Setting;
using Unique.Meta.Util;
using Xunit;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.CAIRS.Tests
{
    /// <summary>The metadata tool's console start (its Main, run as the exe runs it).</summary>
    public class ProgramTests
    {
        /// <summary>
        /// Finds the entry point of the assembly holding MetadataImport, so this is the same Main
        /// the exe runs. Console.Out is restored in finally, so a throwing Main does not leave
        /// later tests writing into this test's writer.
        /// </summary>
        private static int Run(StringWriter output, params string[] args)
        {
            TextWriter console = Console.Out;
            Console.SetOut(output);
            try
            {
                // args is wrapped in an object array because Invoke takes the parameter list, and
                // a bare string[] would be spread into separate arguments. An exception from Main
                // arrives wrapped in a TargetInvocationException.
                return (int)typeof(MetadataImport).Assembly.EntryPoint.Invoke(null, new object[] { args });
            }
            finally
            {
                Console.SetOut(console);
            }
        }

        [Fact]
        public void WithoutACommandTheStartPrintsItsUsageAndFails()
        {
            var output = new StringWriter();

            // Import needs both a connection string and a file; with only one of them, the start
            // returns 1 and prints the usage line.
            Assert.Equal(1, Run(output, "import", "only-a-connection-string"));
            Assert.Contains("Usage: Unique.CAIRS.exe import <connection string> <metadata file>", output.ToString());
        }

        [Fact]
        public void ImportMergesTheMetadataFileIntoTheDatabase()
        {
            using (var db = new ToolDatabase())
            {
                ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemMetadataMain] ([MetadataCategory] tinyint NOT NULL, [MetadataKey] nvarchar(150) NOT NULL,
                    [Caption] nvarchar(250) NULL, [JSONStandard] nvarchar(max) NULL, [JSONCustom] nvarchar(max) NULL, [IsLimitByProfile] bit NOT NULL DEFAULT 0,
                    PRIMARY KEY ([MetadataCategory], [MetadataKey]))");
                ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemMetadataAssociation] ([ParentCategory] tinyint NOT NULL, [ParentKey] nvarchar(150) NOT NULL,
                    [ChildCategory] tinyint NOT NULL, [ChildKey] nvarchar(150) NOT NULL)");
                ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SecondaryDatabase] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [DatabaseName] nvarchar(128) NULL,
                    [StartDate] datetime NULL, [EndDate] datetime NULL, [DbType] tinyint NOT NULL, [Status] tinyint NOT NULL)");
                var storage = MetaJSONStorage.NewInit();
                storage.PrimaryList.Add(new MainDTOBasic { MetadataCategory = 2, MetadataKey = "Orders", Caption = "Orders", JSONStandard = "{}", JSONCustom = "" });
                string file = Path.GetTempFileName();
                // The file holds a list of MetaJSONStorage, the same shape MetaJSONStorage
                // instances serialize to for the import.
                File.WriteAllText(file, Builder.SerializeObject(new List<MetaJSONStorage> { storage }));
                var output = new StringWriter();
                try
                {
                    Assert.Equal(0, Run(output, "import", db.ConnectionString, file));
                }
                finally
                {
                    // The file is deleted even when the run throws, so no temp file is left
                    // behind.
                    File.Delete(file);
                }

                Assert.Contains("Importing/Updating Metadata in Database: ", output.ToString());
                // The override is set only after the run, to read the result through MetaDB.
                DAOSettings.OverrideConnectionString = db.ConnectionString;
                Assert.Equal(new[] { "Orders" }, MetaDB.LoadByCategory(SystemMetadataCategory.Menu).Select(m => m.MetadataKey));
            }
        }
    }
}
