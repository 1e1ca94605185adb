/*
 * Tests RootDefinition: merging custom fields into a standard schema, choosing its lookup key, and
 * reporting validation errors. A last test runs a command that CommandLibrary finds by its
 * metadata key.
 */
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.Security.Model;
using Unique.Meta.Custom;
using Unique.Meta.DBSchema;
using Unique.Meta.Validation;
using Xunit;
using MetadataRow = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.Tests
{
    public class MetaSchemaTests
    {
        /// <summary>
        /// A Site schema with a GUID field and a Site_Code field, and two unique keys: Site_Code
        /// first, then GUID.
        /// </summary>
        private const string Standard =
            "{\"Key\":\"Site\",\"FieldList\":[{\"Name\":\"GUID\",\"DataType\":\"Guid\"},{\"Name\":\"Site_Code\",\"DataType\":\"String\"}]," +
            "\"Table\":{\"UniqueKeyList\":[{\"FieldList\":[{\"FieldName\":\"Site_Code\"}]},{\"FieldList\":[{\"FieldName\":\"GUID\"}]}]}}";

        [Fact]
        public void CustomFieldsFollowTheStandardOnesAndAStandardNameWins()
        {
            var row = new MetadataRow
            {
                JSONStandard = Standard,
                JSONCustom = "{\"FieldList\":[{\"Name\":\"Site_Code\",\"DataType\":\"Int32\"},{\"Name\":\"Misc_1\",\"DataType\":\"String\"}]}"
            };

            var schema = RootDefinition.DeserializeJSON(row, includeCustom: true);

            // The custom Site_Code is dropped because the standard field of that name wins, and
            // Misc_1 is appended after the standard fields.
            Assert.Equal(new[] { "GUID", "Site_Code", "Misc_1" }, schema.FieldList.Select(f => f.Name));
            // The standard String type is kept, not the Int32 from the custom definition.
            Assert.Equal("String", schema.FieldList[1].DataType);
            Assert.True(schema.FieldList[2].IsCustomField);
            // Without includeCustom only the standard fields are read, so Site_Code appears once.
            Assert.Single(RootDefinition.DeserializeJSON(row).FieldList, f => f.Name == "Site_Code");
        }

        [Fact]
        public void LookupKeyIsTheSingleGuidKey()
        {
            var schema = RootDefinition.DeserializeJSONStandard(Standard);

            // The lookup key is the single-field GUID key, even though it is listed second.
            Assert.Equal("GUID", schema.GetLookupKey().FieldList.Single().FieldName);
        }

        [Fact]
        public void ValidationReportsRepeatedFieldsAndRelationshipsToUnknownSchemas()
        {
            var schema = RootDefinition.DeserializeJSONStandard(Standard);
            schema.FieldList.Add(new FieldDefinition { Name = "Site_Code", DataType = "String" });
            // Building is not in the existing schemas, so the relationship must be reported.
            schema.AddCustomRelationship(ForeignKeyDefinition.NewToGUID("Building", "SiteGUID", "Site"));
            var existing = new Dictionary<string, RootDefinition> { { "Site", schema } };

            var result = schema.ValidateMetadata(new ValidationParams { MetadataItem = schema, ExistingSchema = existing });

            // The message is in the last column of each result row and the status is in the column
            // before it.
            var messages = result.Rows.Select(r => (string)r.Data[result.Columns.Count - 1]).ToList();
            // Exactly two errors, in this order: the repeated field first, then the unknown
            // schema.
            Assert.Equal(2, messages.Count);
            Assert.Contains("Site_Code", messages[0]);
            Assert.Contains("Building", messages[1]);
            Assert.All(result.Rows, r => Assert.Equal(SchemaValidation.StatusError, r.Data[result.Columns.Count - 2]));
        }

        [Fact]
        public void CommandIsFoundByItsMetadataKeyAndRun()
        {
            // The metadata key is the command class name, which is how CommandLibrary finds the
            // command to run.
            var args = new CommandArgs { MetadataKey = nameof(DeleteNumberPlanRange) };

            var result = (CommandArgs)CommandLibrary.RunCommand(args, new UserPrivileges());

            Assert.Equal("Deleted the Number Plan Range", result.Message);
        }
    }
}
