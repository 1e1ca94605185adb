/*
 * Tests of the API utility library: a DataSet round-trips through ConvertDataset's JSON, strings
 * and ActionModel objects survive Compression, and Transfer.CopyPropertyValues maps same-named
 * properties between plain values and KeyValueField pairs. Each test builds its own input, makes
 * one or two library calls and checks the result field by field, with no state shared between
 * tests.
 */
using System;
using System.Data;
using Unique.CAIRS.API.ModelBase;
using Unique.CAIRS.API.Utility;
using Unique.CAIRS.API.Utility.Json;
using Xunit;

namespace CairsLibraries.Tests
{
    public class ApiUtilityTests
    {
        [Fact]
        public void DataSetJsonRoundTrip()
        {
            var ds = new DataSet();
            var t = ds.Tables.Add("Orders");
            t.Columns.Add("Id", typeof(int));
            t.Columns.Add("Name", typeof(string));
            t.Columns.Add("Open", typeof(bool));
            t.Rows.Add(1, "first", true);
            t.Rows.Add(2, null, false);
            ds.Tables.Add("Empty");

            string json = ConvertDataset.Serialize(ds);
            // The JSON holds a Tables array whose rows are objects keyed by column name, written
            // in column order.
            Assert.StartsWith("{\"Tables\":[{\"Rows\":[{\"Id\":1,\"Name\":\"first\",\"Open\":true}", json);

            DataSet back = ConvertDataset.DeserializeDataSet(json);

            Assert.Equal(2, back.Tables.Count);
            DataTable bt = back.Tables[0];
            Assert.Equal(2, bt.Rows.Count);
            // The int column comes back holding a long, so the expected value is 1L; Assert.Equal
            // on boxed values needs the exact type.
            Assert.Equal(1L, bt.Rows[0]["Id"]);
            Assert.Equal("first", bt.Rows[0]["Name"]);
            Assert.Equal(true, bt.Rows[0]["Open"]);
            // A null cell is written and read back as DBNull.Value.
            Assert.Equal(DBNull.Value, bt.Rows[1]["Name"]);
            // A table with no columns and no rows still comes back as the second table.
            Assert.Equal(0, back.Tables[1].Rows.Count);
        }

        [Fact]
        public void CompressedStringAndActionModelComeBack()
        {
            // 5000 repeated characters must pack below 200 bytes, and the trailing non-ASCII
            // character checks that the text encoding survives the round trip.
            string text = new string('x', 5000) + " é";
            byte[] packed = Compression.CompressString(text);
            Assert.True(packed.Length < 200);
            Assert.Equal(text, Compression.DecompressString(packed));

            var model = new ActionModel("SQLQuery.Run") { JsonData = "{\"a\":1}" };
            ActionModel back = Compression.DecompressActionModel(Compression.CompressActionModel(model));
            Assert.Equal("SQLQuery.Run", back.ActionKey);
            Assert.Equal(model.JsonData, back.JsonData);
        }

        /// <summary>
        /// Source and Destination share property names but not types: Guid to KeyValueField, string
        /// to KeyValueField, KeyValueField to Guid, int to int, and long to int.
        /// </summary>
        class Source
        {
            public Guid SiteGUID { get; set; }
            public string Street { get; set; }
            public KeyValueField Owner { get; set; }
            public int Count { get; set; }
            public long Other { get; set; }
        }

        class Destination
        {
            public KeyValueField SiteGUID { get; set; } = new KeyValueField();
            public KeyValueField Street { get; set; } = new KeyValueField();
            public Guid Owner { get; set; }
            public int Count { get; set; }
            public int Other { get; set; }
        }

        [Fact]
        public void TransferCopiesMatchingPropertiesThroughKeyValueFields()
        {
            Guid site = Guid.NewGuid();
            var src = new Source { SiteGUID = site, Street = "Main", Owner = new KeyValueField { Key = Guid.NewGuid(), Value = "Ann" }, Count = 7, Other = 9 };
            var dst = new Destination();
            dst.SiteGUID.Value = "old site";
            dst.Street.Key = Guid.NewGuid();

            Transfer.CopyPropertyValues(src, dst);

            // A Guid fills the KeyValueField's Key and clears its Value; a string fills Value and
            // clears Key; a KeyValueField hands its Key to a Guid; int copies; long to int is not
            // copied, leaving 0.
            Assert.Equal(site, dst.SiteGUID.Key);
            Assert.Equal(string.Empty, dst.SiteGUID.Value);
            Assert.Equal(Guid.Empty, dst.Street.Key);
            Assert.Equal("Main", dst.Street.Value);
            Assert.Equal(src.Owner.Key, dst.Owner);
            Assert.Equal(7, dst.Count);
            Assert.Equal(0, dst.Other);
        }

        [Fact]
        public void TransferKeepsTextWhenKeyIsUnchangedAndGuidWhenKeyIsEmpty()
        {
            Guid site = Guid.NewGuid();
            Guid owner = Guid.NewGuid();
            var dst = new Destination { Owner = owner };
            dst.SiteGUID.Key = site;
            dst.SiteGUID.Value = "Site A";

            // An incoming Guid equal to the existing Key keeps the text Value, and a KeyValueField
            // with an empty Key leaves the destination Guid as it was.
            Transfer.CopyPropertyValues(new Source { SiteGUID = site, Owner = new KeyValueField() }, dst);

            Assert.Equal("Site A", dst.SiteGUID.Value);
            Assert.Equal(owner, dst.Owner);
        }
    }
}
