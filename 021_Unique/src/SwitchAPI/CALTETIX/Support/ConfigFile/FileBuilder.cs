using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml;
using System.Xml.Linq;
using Unique.DTO.Table.CALTETIXConfigFileDataEntry;
using Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData;
using Entry = Unique.DTO.Table.CALTETIXConfigFileDataEntry.DTOBasic;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile
{
    /// <summary>
    /// Writes a station's XML config file from a config file's entries. The root tag and encoding come from
    /// the file record. Entries are read in Position order; an entry's Element is a path ("Lines/Line")
    /// whose first step is its section: a section whose entries read data (table_name.field_name) repeats
    /// once for each row of its most repeated table, other sections appear once. An entry without an
    /// element is an attribute (or the text) of the root. Standard entries set an attribute (Attribute
    /// given) or the element's text; Start_Element entries only open the element; CDATA entries set it as
    /// CDATA; Comment entries write a comment (only when comments are included); Ignore and File_Name
    /// entries write nothing. A value is the entry's text with the bound data in place of "{}" (or after
    /// it); a key data source names the element or attribute the same way. A comparison (search type on
    /// the comparison data source against Comparison_Value, a comma list for the collection types)
    /// decides by the include option whether the entry is written and with which text. Entries grouped
    /// with the next one are written as one: all of them must be included, and their values are joined.
    /// </summary>
    public class FileBuilder
    {
        private static readonly string[] CustomSources = { CustomDataSourceConstants.Date, CustomDataSourceConstants.Time, CustomDataSourceConstants.DateAndTime };

        public FileBuilder(FileConfig config, IFileDataSource dataSource)
        {
            Config = config;
            DataSource = dataSource;
        }

        public FileConfig Config { get; set; }
        public IFileDataSource DataSource { get; set; }
        /// <summary>The XML text of the built file.</summary>
        public string XmlText { get; set; }

        public static FileBuilder Build(FileConfig config, IFileDataSource dataSource, bool includeComments)
        {
            var builder = new FileBuilder(config, dataSource);
            builder.DoBuild(includeComments);
            return builder;
        }

        private void DoBuild(bool includeComments)
        {
            string rootTag = Config.FileDTO == null || string.IsNullOrWhiteSpace(Config.FileDTO.RootTag) ? "config" : Config.FileDTO.RootTag.Trim();
            var root = new XElement(XmlConvert.EncodeName(rootTag));
            var document = new XDocument(root);
            List<List<Entry>> groups = Group(Config.DataEntryList.OrderBy(e => e.Position));

            foreach (var section in groups.GroupBy(g => SectionOf(g[0])))
            {
                var configSection = new ConfigSection { Name = section.Key };
                foreach (Entry entry in section.SelectMany(g => g))
                    foreach (string source in new[] { entry.ValueDataSource, entry.KeyDataSource, entry.ComparisonDataSource })
                        if (!string.IsNullOrWhiteSpace(source) && source.Contains(".") && !CustomSources.Contains(source))
                        {
                            configSection.Fields.Add(source.Trim());
                            configSection.Tables.Add(source.Trim().Split('.')[0]);
                        }

                List<SourceDataItem> items = new List<SourceDataItem> { null };
                if (configSection.Tables.Count > 0)
                {
                    var byTable = DataSource.GetSectionData(configSection).GroupBy(i => i.TableName).ToList();
                    items = byTable.Count == 0 ? new List<SourceDataItem>() : byTable.OrderBy(t => t.Count()).Last().ToList();
                }
                foreach (SourceDataItem item in items)
                {
                    AttributeData data = DataSource.GetAttributeData(configSection, item) ?? new AttributeData();
                    XElement sectionElement = null;
                    foreach (List<Entry> group in section)
                        Write(root, ref sectionElement, group, data, includeComments);
                }
            }

            var settings = new XmlWriterSettings { Indent = true, Encoding = GetEncoding() };
            using (var stream = new MemoryStream())
            {
                using (var writer = XmlWriter.Create(stream, settings))
                    document.Save(writer);
                XmlText = settings.Encoding.GetString(stream.ToArray()).TrimStart('\uFEFF');
            }
        }

        private Encoding GetEncoding()
        {
            try
            {
                return Config.FileDTO == null || string.IsNullOrWhiteSpace(Config.FileDTO.CALTETIXConfigFileXMLEncoding)
                    ? new UTF8Encoding(false) : Encoding.GetEncoding(Config.FileDTO.CALTETIXConfigFileXMLEncoding.Trim());
            }
            catch (ArgumentException)
            {
                return new UTF8Encoding(false);
            }
        }

        /// <summary>Entries chained by Group_with_Next_Entry, each chain one group.</summary>
        private static List<List<Entry>> Group(IEnumerable<Entry> entries)
        {
            var groups = new List<List<Entry>>();
            List<Entry> current = null;
            foreach (Entry entry in entries)
            {
                if (current == null)
                {
                    current = new List<Entry>();
                    groups.Add(current);
                }
                current.Add(entry);
                if (!entry.GroupwithNextEntry)
                    current = null;
            }
            return groups;
        }

        private static string SectionOf(Entry entry)
        {
            string element = (entry.Element ?? string.Empty).Trim().Trim('/');
            int slash = element.IndexOf('/');
            return slash < 0 ? element : element.Substring(0, slash);
        }

        private static void Write(XElement root, ref XElement sectionElement, List<Entry> group, AttributeData data, bool includeComments)
        {
            var values = new StringBuilder();
            foreach (Entry entry in group)
            {
                string text;
                if (!Include(entry, data, out text))
                    return;
                values.Append(Bind(text, entry.ValueDataSource, data));
            }
            Entry first = group[0];
            var keyType = (ConfigEntryKeyType)first.KeyType;
            if (keyType == ConfigEntryKeyType.Ignore || keyType == ConfigEntryKeyType.File_Name)
                return;

            string keySource = group.Select(e => e.KeyDataSource).FirstOrDefault(s => !string.IsNullOrWhiteSpace(s));
            string[] path = (first.Element ?? string.Empty).Trim().Trim('/').Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries);
            string attribute = (first.Attribute ?? string.Empty).Trim();
            if (keySource != null)
            {
                if (attribute.Length > 0)
                    attribute = Bind(attribute, keySource, data);
                else if (path.Length > 0)
                    path[path.Length - 1] = Bind(path[path.Length - 1], keySource, data);
            }

            if (keyType == ConfigEntryKeyType.Comment)
            {
                if (!includeComments)
                    return;
                XElement parent = path.Length == 0 ? null : Element(root, ref sectionElement, path.Take(path.Length - 1).ToArray(), false);
                var comment = new XComment(values.ToString());
                if (parent == null)
                    root.AddBeforeSelf(comment);
                else
                    parent.Add(comment);
                return;
            }

            XElement target = path.Length == 0 ? root : Element(root, ref sectionElement, path, keyType == ConfigEntryKeyType.Start_Element);
            if (keyType == ConfigEntryKeyType.Start_Element)
                return;
            if (keyType == ConfigEntryKeyType.CDATA)
                target.Add(new XCData(values.ToString()));
            else if (attribute.Length > 0)
                target.SetAttributeValue(XmlConvert.EncodeName(attribute), values.ToString());
            else
                target.Value = values.ToString();
        }

        /// <summary>
        /// The element of the path: the section element is the one opened for the current row (a new one
        /// when a Start_Element entry opens it again); under it, the last child of each step's name.
        /// </summary>
        private static XElement Element(XElement root, ref XElement sectionElement, string[] path, bool open)
        {
            if (path.Length == 0)
                return root;
            XName sectionName = XmlConvert.EncodeName(path[0]);
            if (sectionElement == null || sectionElement.Name != sectionName || (open && path.Length == 1))
            {
                sectionElement = new XElement(sectionName);
                root.Add(sectionElement);
            }
            XElement current = sectionElement;
            for (int i = 1; i < path.Length; i++)
            {
                XName name = XmlConvert.EncodeName(path[i]);
                XElement child = current.Elements(name).LastOrDefault();
                if (child == null || (open && i == path.Length - 1))
                {
                    child = new XElement(name);
                    current.Add(child);
                }
                current = child;
            }
            return current;
        }

        /// <summary>Whether the entry is written under its comparison, and with which text.</summary>
        private static bool Include(Entry entry, AttributeData data, out string text)
        {
            var option = (ComparisonIncludeOption)entry.ComparisonIncludeOption.GetValueOrDefault();
            var search = (ComparisonSearchType)entry.ComparisonSearchType.GetValueOrDefault();
            text = entry.ValueText;
            if (option == ComparisonIncludeOption.Disabled || search == ComparisonSearchType.None)
                return true;
            bool match = Matches(search, Value(entry.ComparisonDataSource, data), entry.ComparisonValue);
            switch (option)
            {
                case ComparisonIncludeOption.If_Matching:
                    return match;
                case ComparisonIncludeOption.If_No_Match:
                    text = entry.ComparisonNoMatchValueText;
                    return !match;
                default:
                    if (!match)
                        text = entry.ComparisonNoMatchValueText;
                    return true;
            }
        }

        private static bool Matches(ComparisonSearchType search, string value, string comparison)
        {
            string[] collection = (comparison ?? string.Empty).Split(',').Select(c => c.Trim()).ToArray();
            switch (search)
            {
                case ComparisonSearchType.Exists_In_Collection:
                    return collection.Contains(value ?? string.Empty, StringComparer.OrdinalIgnoreCase);
                case ComparisonSearchType.Not_In_Collection:
                    return !collection.Contains(value ?? string.Empty, StringComparer.OrdinalIgnoreCase);
                case ComparisonSearchType.Is_Empty:
                    return string.IsNullOrEmpty(value);
                case ComparisonSearchType.Has_Data:
                    return !string.IsNullOrEmpty(value);
                case ComparisonSearchType.Equals:
                    return string.Equals(value ?? string.Empty, (comparison ?? string.Empty).Trim(), StringComparison.OrdinalIgnoreCase);
                case ComparisonSearchType.Does_Not_Equal:
                    return !string.Equals(value ?? string.Empty, (comparison ?? string.Empty).Trim(), StringComparison.OrdinalIgnoreCase);
                default:
                    return true;
            }
        }

        /// <summary>The text with the source's data in place of "{}", or after it.</summary>
        private static string Bind(string text, string source, AttributeData data)
        {
            text = text ?? string.Empty;
            if (string.IsNullOrWhiteSpace(source))
                return text;
            string value = Value(source, data) ?? string.Empty;
            return text.Contains("{}") ? text.Replace("{}", value) : text + value;
        }

        private static string Value(string source, AttributeData data)
        {
            if (string.IsNullOrWhiteSpace(source))
                return null;
            source = source.Trim();
            if (source == CustomDataSourceConstants.Date) return DateTime.Now.ToShortDateString();
            if (source == CustomDataSourceConstants.Time) return DateTime.Now.ToShortTimeString();
            if (source == CustomDataSourceConstants.DateAndTime) return DateTime.Now.ToString();
            object value;
            return data.TryGetValue(source, out value) && value != null ? Convert.ToString(value) : null;
        }
    }

    /// <summary>What reading a config file gave: the file record and its entries.</summary>
    public class ParseResultSet
    {
        public ParseResultSet(FileConfig config)
        {
            Config = config;
        }

        public FileConfig Config { get; set; }
    }

    /// <summary>
    /// Reads a config file back into entries: the root tag and encoding into the file record; the root's
    /// attributes, each element's attributes and text (CDATA as CDATA), elements with neither (as
    /// Start_Element) and comments, as Standard entries numbered by 10 in document order. A repeated
    /// element (path and attribute seen before) gives no new entry, so a repeated section reads as one.
    /// </summary>
    public static class ConfigParser
    {
        public static ParseResultSet ParseFromFile(string filePath)
        {
            XDocument document = XDocument.Load(filePath, LoadOptions.None);
            var config = new FileConfig
            {
                FileDTO = new Unique.DTO.Table.CALTETIXConfigFile.DTOBasic
                {
                    RootTag = XmlConvert.DecodeName(document.Root.Name.LocalName),
                    CALTETIXConfigFileXMLEncoding = document.Declaration == null ? null : document.Declaration.Encoding
                }
            };
            var seen = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            foreach (XComment comment in document.Nodes().OfType<XComment>())
                Add(config, seen, ConfigEntryKeyType.Comment, string.Empty, string.Empty, comment.Value, false);
            foreach (XAttribute attribute in document.Root.Attributes())
                Add(config, seen, ConfigEntryKeyType.Standard, string.Empty, XmlConvert.DecodeName(attribute.Name.LocalName), attribute.Value, true);
            ReadChildren(config, seen, document.Root, string.Empty);
            return new ParseResultSet(config);
        }

        private static void ReadChildren(FileConfig config, HashSet<string> seen, XElement parent, string parentPath)
        {
            foreach (XNode node in parent.Nodes())
            {
                if (node is XComment)
                {
                    Add(config, seen, ConfigEntryKeyType.Comment, parentPath, string.Empty, ((XComment)node).Value, false);
                    continue;
                }
                var element = node as XElement;
                if (element == null)
                    continue;
                string path = (parentPath.Length == 0 ? string.Empty : parentPath + "/") + XmlConvert.DecodeName(element.Name.LocalName);
                foreach (XAttribute attribute in element.Attributes())
                    Add(config, seen, ConfigEntryKeyType.Standard, path, XmlConvert.DecodeName(attribute.Name.LocalName), attribute.Value, true);
                XCData cdata = element.Nodes().OfType<XCData>().FirstOrDefault();
                if (cdata != null)
                    Add(config, seen, ConfigEntryKeyType.CDATA, path, string.Empty, cdata.Value, true);
                else if (!element.HasElements && !element.IsEmpty)
                    Add(config, seen, ConfigEntryKeyType.Standard, path, string.Empty, element.Value, true);
                else if (!element.HasAttributes)
                    Add(config, seen, ConfigEntryKeyType.Start_Element, path, string.Empty, null, true);
                ReadChildren(config, seen, element, path);
            }
        }

        private static void Add(FileConfig config, HashSet<string> seen, ConfigEntryKeyType keyType, string element, string attribute, string value, bool once)
        {
            if (once && !seen.Add(keyType + "|" + element + "|" + attribute))
                return;
            config.DataEntryList.Add(new Entry
            {
                GUID = Guid.NewGuid(),
                Position = (config.DataEntryList.Count + 1) * 10,
                KeyType = (byte)keyType,
                Element = element,
                Attribute = attribute,
                ValueText = value
            });
        }
    }

    /// <summary>
    /// Sample data for a preview: one row for each table a section reads, whose every field shows its
    /// data source in brackets ([table_name.field_name]).
    /// </summary>
    public class FileDataForPreview : IFileDataSource
    {
        public SectionData GetSectionData(ConfigSection mySection)
        {
            var data = new SectionData();
            foreach (string table in mySection.Tables)
            {
                var sample = new DataTable(table);
                data.Add(new SourceDataItem(null, sample.Rows.Add()));
            }
            return data;
        }

        public AttributeData GetAttributeData(ConfigSection mySection, SourceDataItem sectionDataItem)
        {
            var data = new AttributeData();
            foreach (string field in mySection.Fields)
                data[field] = "[" + field + "]";
            return data;
        }
    }

    /// <summary>
    /// A device's data (its record, switch, LAN and stations with their children): a section repeats over
    /// the rows of the tables it reads; a row's attributes are its own fields, then its source's and the
    /// device's.
    /// </summary>
    public class FileDataFromDB : IFileDataSource
    {
        public Device Device { get; set; }

        public SectionData GetSectionData(ConfigSection mySection)
        {
            var data = new SectionData();
            Device.FillSectionData(data, mySection.Tables);
            return data;
        }

        public AttributeData GetAttributeData(ConfigSection mySection, SourceDataItem sectionDataItem)
        {
            var data = new AttributeData();
            if (sectionDataItem != null)
            {
                foreach (DataColumn column in sectionDataItem.Row.Table.Columns)
                    data.AddIfMissing(sectionDataItem.TableName, column.ColumnName, sectionDataItem.Row[column]);
                sectionDataItem.Source?.FillAttributeData(data, mySection.Tables);
            }
            Device.FillAttributeData(data, mySection.Tables);
            return data;
        }
    }
}
