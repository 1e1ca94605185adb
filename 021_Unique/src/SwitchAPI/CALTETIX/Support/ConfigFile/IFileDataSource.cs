/*
 * Contract that builds section data for a config section, and attribute data for one source item
 * inside that section.
 */
namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile
{
    public interface IFileDataSource
    {
        //---------------------{Section}-------------------------
        SectionData GetSectionData(ConfigSection mySection);

        //---------------------{Attribute}-------------------------
        AttributeData GetAttributeData(ConfigSection mySection, SourceDataItem sectionDataItem);
    }
}
