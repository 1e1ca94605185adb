// Stand-in for the CALTETIX config file builder and parser: the engine that writes a station's
// XML config file from a config file's entries (element, attribute, key and value data sources,
// comparisons, grouping) and reads such a file back into entries. No part holds it; the client's
// config file window (FrmCALTETIXConfigFileDetail: preview, import from XML) reaches it through
// FileBuilder.Build and ConfigParser.ParseFromFile. This stand-in does no work: both say that the
// builder is not part of this build; the models keep what they are given.
using Unique.Utilities;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile
{
    /// <summary>
    /// Stand-in for the config file builder: the builder is not part of this build.
    /// </summary>
    public class FileBuilder
    {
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
            throw new UniqueException("The CALTETIX config file builder is not part of this build.");
        }
    }

    /// <summary>
    /// Stand-in model: what reading a config file gave.
    /// </summary>
    public class ParseResultSet
    {
        public ParseResultSet(FileConfig config)
        {
            Config = config;
        }

        public FileConfig Config { get; set; }
    }

    /// <summary>
    /// Stand-in for the config file parser: the parser is not part of this build.
    /// </summary>
    public static class ConfigParser
    {
        public static ParseResultSet ParseFromFile(string filePath)
        {
            throw new UniqueException("The CALTETIX config file parser is not part of this build.");
        }
    }

    /// <summary>
    /// Stand-in for the sample data a config file preview is built with: the builder is not part
    /// of this build.
    /// </summary>
    public class FileDataForPreview : IFileDataSource
    {
        public SectionData GetSectionData(ConfigSection mySection)
        {
            throw new UniqueException("The CALTETIX config file builder is not part of this build.");
        }

        public AttributeData GetAttributeData(ConfigSection mySection, SourceDataItem sectionDataItem)
        {
            throw new UniqueException("The CALTETIX config file builder is not part of this build.");
        }
    }
}
