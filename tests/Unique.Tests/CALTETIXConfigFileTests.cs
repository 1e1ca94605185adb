/*
 * Builds a small CALTETIX configuration in memory, renders it to XML with preview data once with
 * comments and once without, and parses the comment-free XML back from a temporary file. It checks
 * the root attribute, a data-source placeholder, a comment and a conditional entry that falls back
 * to its no-match text, then that the parsed entries match what was written.
 */
using System;
using System.IO;
using System.Linq;
using Unique.DTO.Table.CALTETIXConfigFileDataEntry;
using Unique.SwitchAPI.CALTETIX.Support.ConfigFile;
using Xunit;

namespace Unique.Tests
{
    /// <summary>The CALTETIX config file: entries written as XML (as the config window previews them) and read back.</summary>
    public class CALTETIXConfigFileTests
    {
        /// <summary>
        /// The same source is used for the value and the comparison, so a caller that wants a
        /// literal value with a compared source clears ValueDataSource afterwards, as the test does
        /// for the fourth entry.
        /// </summary>
        private static DTOBasic Entry(int position, ConfigEntryKeyType type, string element, string attribute, string text, string source = null,
            ComparisonSearchType search = ComparisonSearchType.None, ComparisonIncludeOption option = ComparisonIncludeOption.Always, string compareTo = null, string noMatch = null)
        {
            return new DTOBasic
            {
                GUID = Guid.NewGuid(), Position = position, KeyType = (byte)type, Element = element, Attribute = attribute, ValueText = text,
                ValueDataSource = source, ComparisonDataSource = source, ComparisonSearchType = (byte)search, ComparisonIncludeOption = (byte)option,
                ComparisonValue = compareTo, ComparisonNoMatchValueText = noMatch
            };
        }

        [Fact]
        public void EntriesBecomeXmlThatReadsBackAsEntries()
        {
            var config = new FileConfig { FileDTO = new Unique.DTO.Table.CALTETIXConfigFile.DTOBasic { RootTag = "station" } };
            // An empty element puts the attribute on the root tag, giving <station version="2">.
            config.DataEntryList.Add(Entry(10, ConfigEntryKeyType.Standard, "", "version", "2"));
            config.DataEntryList.Add(Entry(20, ConfigEntryKeyType.Comment, "", "", "lines follow"));
            // The {} in the text is filled from the source; with preview data it becomes the
            // bracketed source name, ext-[CALTETIXStation.Extension].
            config.DataEntryList.Add(Entry(30, ConfigEntryKeyType.Standard, "line", "number", "ext-{}", "CALTETIXStation.Extension"));
            // Written only when the comparison does not match (the preview's sample value is never "0").
            config.DataEntryList.Add(Entry(40, ConfigEntryKeyType.Standard, "line/label", "", "x", "CALTETIXStation.Label", ComparisonSearchType.Equals, ComparisonIncludeOption.If_No_Match, "0", "no label"));
            // Index 3 is the position-40 entry; only its value source is cleared, so its
            // comparison still reads CALTETIXStation.Label.
            config.DataEntryList[3].ValueDataSource = null;

            string withComments = FileBuilder.Build(config, new FileDataForPreview(), true).XmlText;
            string xml = FileBuilder.Build(config, new FileDataForPreview(), false).XmlText;

            Assert.Contains("<!--lines follow-->", withComments);
            Assert.DoesNotContain("lines follow", xml);
            Assert.Contains("<station version=\"2\">", xml);
            Assert.Contains("<line number=\"ext-[CALTETIXStation.Extension]\">", xml);
            Assert.Contains("<label>no label</label>", xml);

            string path = Path.GetTempFileName();
            File.WriteAllText(path, xml);
            // Only the comment-free XML is parsed, so the comment entry is not among the three
            // entries read back.
            ParseResultSet parsed = ConfigParser.ParseFromFile(path);
            File.Delete(path);
            Assert.Equal("station", parsed.Config.FileDTO.RootTag);
            Assert.Equal(new[] { "|version|2", "line|number|ext-[CALTETIXStation.Extension]", "line/label||no label" },
                parsed.Config.DataEntryList.Select(e => e.Element + "|" + e.Attribute + "|" + e.ValueText).ToArray());
        }
    }
}
