/*
 * Exercises the web client's metadata import. ValidateNonSchemaMetadata parses uploaded files into
 * a result table plus a split of schema and other metadata, and ImportMetdataFromWeb merges that
 * parsed metadata and records its progress. Each upload is built with MenuFile. The second and
 * third tests create SystemMetadataMain, the third also the association and SessionStorage tables,
 * and both point the static connection override at their database.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CAIRS.Metadata_Actions;
using Unique.Meta.Def;
using Unique.Meta.Setting;
using Unique.Meta.Util;
using Xunit;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.CAIRS.Tests
{
    /// <summary>The web client's metadata import (Metadata_Actions/WebActions and the 021 web import classes).</summary>
    public class WebActionsTests
    {
        private static string MenuFile(string key)
        {
            // Builds the upload text: a list with one storage whose single Menu entry uses the key
            // as its caption, serialized the way the importers read it.
            var storage = MetaJSONStorage.NewInit();
            storage.PrimaryList.Add(new MainDTOBasic { MetadataCategory = (byte)SystemMetadataCategory.Menu, MetadataKey = key, Caption = key, JSONStandard = "{}", JSONCustom = "" });
            return Builder.SerializeObject(new List<MetaJSONStorage> { storage });
        }

        [Fact]
        public void EachUploadedFileGetsAReportRowAndItsItemsAreSplitBySchemaOrNot()
        {
            // One valid file, and one whose PrimaryList is a number instead of a list, so that
            // file cannot be read.
            var files = new List<MetaImport>
            {
                new MetaImport { Name = "menus.json", Json = MenuFile("Orders") },
                new MetaImport { Name = "broken.json", Json = "[{\"PrimaryList\": 5}]" }
            };

            WebActions.MetadataForImport result = WebActions.ValidateNonSchemaMetadata(files);

            var rows = result.ResultSet.Tables[0].Rows;
            // The table has one row per file, in upload order, not one row per entry.
            Assert.Equal(2, rows.Count);
            // A success row holds the success constant and the entry as category and key, here
            // "Menu: Orders".
            Assert.Equal(new object[] { ImportMetadata.ResultSuccess, "Menu: Orders" }, rows[0].Data);
            Assert.Equal(ImportMetadata.ResultFailed, rows[1].Data[0]);
            // Only the prefix of the failure text is fixed; the rest carries the parse error.
            Assert.StartsWith("Failed to import broken.json - ", (string)rows[1].Data[1]);
            // A Menu entry is not schema, so it lands in OtherMetadata and SchemaMetadata stays
            // empty.
            Assert.Equal(new[] { "Orders" }, result.ParsedMetadata.OtherMetadata.PrimaryList.Select(r => r.MetadataKey));
            Assert.Empty(result.ParsedMetadata.SchemaMetadata.PrimaryList);
        }

        [Fact]
        public void AnEntryThatFailsValidationDoesNotDropTheValidEntriesAfterIt()
        {
            using (var db = new ToolDatabase())
            {
                ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemMetadataMain] ([MetadataCategory] tinyint NOT NULL, [MetadataKey] nvarchar(150) NOT NULL,
                    [Caption] nvarchar(250) NULL, [JSONStandard] nvarchar(max) NULL, [JSONCustom] nvarchar(max) NULL, [IsLimitByProfile] bit NOT NULL DEFAULT 0,
                    PRIMARY KEY ([MetadataCategory], [MetadataKey]))");
                DAOSettings.OverrideConnectionString = db.ConnectionString;
                var bad = MetaJSONStorage.NewInit();
                // A DbSchema entry whose JSONStandard is not JSON, placed ahead of a valid menu
                // storage in the same file.
                bad.PrimaryList.Add(new MainDTOBasic { MetadataCategory = (byte)SystemMetadataCategory.DbSchema, MetadataKey = "Site", Caption = "Site", JSONStandard = "not json", JSONCustom = "" });
                var good = MetaJSONStorage.DeserializeToListOfJSON(MenuFile("Orders"))[0];
                string upload = Builder.SerializeObject(new List<MetaJSONStorage> { bad, good });

                WebActions.MetadataForImport result = WebActions.ValidateNonSchemaMetadata(new List<MetaImport> { new MetaImport { Name = "upload.json", Json = upload } });

                // The file's single row reports failure, yet the valid Orders entry after the bad
                // one is still kept.
                Assert.Equal(ImportMetadata.ResultFailed, result.ResultSet.Tables[0].Rows.Single().Data[0]);
                Assert.Equal(new[] { "Orders" }, result.ParsedMetadata.OtherMetadata.PrimaryList.Select(r => r.MetadataKey));
            }
        }

        [Fact]
        public void AStoredUploadIsMergedAndItsProgressIsLeftForTheClient()
        {
            using (var db = new ToolDatabase())
            {
                ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemMetadataMain] ([MetadataCategory] tinyint NOT NULL, [MetadataKey] nvarchar(150) NOT NULL,
                    [Caption] nvarchar(250) NULL, [JSONStandard] nvarchar(max) NULL, [JSONCustom] nvarchar(max) NULL, [IsLimitByProfile] bit NOT NULL DEFAULT 0,
                    PRIMARY KEY ([MetadataCategory], [MetadataKey]))");
                ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SystemMetadataAssociation] ([ParentCategory] tinyint NOT NULL, [ParentKey] nvarchar(150) NOT NULL,
                    [ChildCategory] tinyint NOT NULL, [ChildKey] nvarchar(150) NOT NULL)");
                ToolDatabase.Execute(db.ConnectionString, @"CREATE TABLE [SessionStorage] ([GUID] uniqueidentifier NOT NULL PRIMARY KEY, [LastUpdate] datetime NOT NULL,
                    [Description] nvarchar(250) NULL, [JsonData] nvarchar(max) NULL)");
                DAOSettings.OverrideConnectionString = db.ConnectionString;

                var parsed = WebActions.ValidateNonSchemaMetadata(new List<MetaImport> { new MetaImport { Name = "menus.json", Json = MenuFile("Orders") } }).ParsedMetadata;
                // The parsed metadata goes back in as JSON, as the web client would send it; the
                // returned GUID identifies the stored progress.
                Guid progressGuid = WebActions.ImportMetdataFromWeb(Guid.Empty, Newtonsoft.Json.JsonConvert.SerializeObject(parsed));

                Assert.Equal(new[] { "Orders" }, MetaDB.LoadByCategory(SystemMetadataCategory.Menu).Select(m => m.MetadataKey));
                // Progress is loaded by GUID after the import returns, so it must already be
                // complete, have no error and carry the completion message.
                WebProgressHandler.ProgressState progress = WebProgressHandler.Load(progressGuid);
                Assert.True(progress.IsComplete);
                Assert.Null(progress.Error);
                Assert.Contains("Metadata import complete.", progress.Messages);

                // Once the progress is deleted, loading the same GUID gives null.
                WebProgressHandler.DeleteSessionStorage(progressGuid);
                Assert.Null(WebProgressHandler.Load(progressGuid));
            }
        }
    }
}
