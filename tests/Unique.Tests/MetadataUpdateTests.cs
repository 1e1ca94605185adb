/*
 * Checks that MetadataUpdate.UpdateExisting rewrites a stored report's JSON after tables and
 * columns are renamed. One report row goes through two batches in turn: the column renames, then
 * the table rename. The test then reads the JSON back to see which keys moved and which stayed.
 */
using System.Collections.Generic;
using Newtonsoft.Json.Linq;
using Unique.Meta.DBTool;
using Unique.Meta.Def;
using Unique.Meta.Util.ExistingMetadataUpdate;
using Xunit;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.Tests
{
    /// <summary>Stored report metadata following renamed tables and columns (MetadataUpdate).</summary>
    public class MetadataUpdateTests
    {
        /// <summary>
        /// Two fields share the name Note_Text but come from different tables, and the link joins
        /// Site's GUID to SiteNotes' SiteGUID, so the asserts can tell a rename scoped to SiteNotes
        /// from one applied by name alone.
        /// </summary>
        private const string Report = @"{""PrimarySchemaKey"":""SiteNotes"",
            ""Fields"":[{""Source"":{""SchemaKey"":""SiteNotes""},""Definition"":{""Name"":""Note_Text""}},
                        {""Source"":{""SchemaKey"":""Site""},""Definition"":{""Name"":""Note_Text""}}],
            ""Link"":{""ParentTableKey"":""Site"",""ChildTableKey"":""SiteNotes"",""ParentFieldList"":[""GUID""],""ChildFieldList"":[""SiteGUID""]}}";

        [Fact]
        public void ColumnRenamesFollowTheirTableAndTableRenamesRepointEveryKey()
        {
            var columns = new List<RenameDbSchema>
            {
                new RenameDbSchema { OldTableName = "SiteNotes", OldColumnName = "Note_Text", NewColumnName = "NoteText" },
                new RenameDbSchema { OldTableName = "SiteNotes", OldColumnName = "SiteGUID", NewColumnName = "RelatedRecordGUID" }
            };
            var tables = new List<RenameDbSchema> { new RenameDbSchema { OldTableName = "SiteNotes", NewTableName = "Note" } };
            var row = new MainDTOBasic { MetadataCategory = (byte)SystemMetadataCategory.Report, MetadataKey = "Notes", JSONStandard = Report, JSONCustom = "" };
            var rows = new List<MainDTOBasic> { row };

            // Column renames run first, while the JSON still names SiteNotes, the table their
            // OldTableName points at; each call returns the rows it changed, here the single
            // report.
            Assert.Single(MetadataUpdate.UpdateExisting(columns, SystemMetadataCategory.BuilderDataSources, rows, false, null));
            Assert.Single(MetadataUpdate.UpdateExisting(tables, SystemMetadataCategory.BuilderDataSources, rows, false, null));

            JObject json = JObject.Parse(row.JSONStandard);
            Assert.Equal("Note", (string)json["PrimarySchemaKey"]);
            Assert.Equal("Note", (string)json["Fields"][0]["Source"]["SchemaKey"]);
            Assert.Equal("NoteText", (string)json["Fields"][0]["Definition"]["Name"]);
            // The second field comes from Site, so the same column name is left alone.
            Assert.Equal("Note_Text", (string)json["Fields"][1]["Definition"]["Name"]);
            Assert.Equal("Note", (string)json["Link"]["ChildTableKey"]);
            Assert.Equal("RelatedRecordGUID", (string)json["Link"]["ChildFieldList"][0]);
            // The parent side belongs to Site and keeps its field.
            Assert.Equal("GUID", (string)json["Link"]["ParentFieldList"][0]);
            Assert.Equal("", row.JSONCustom);
            // The table rename is already in place, so a second pass changes no row.
            Assert.Empty(MetadataUpdate.UpdateExisting(tables, SystemMetadataCategory.BuilderDataSources, rows, false, null));
        }
    }
}
