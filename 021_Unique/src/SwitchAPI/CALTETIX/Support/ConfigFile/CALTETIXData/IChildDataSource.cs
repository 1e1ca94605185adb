/*
 * Contract for a source that exposes a DataTable and fills section or attribute data from a chosen
 * table collection.
 */
using System.Data;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
    public interface IChildDataSource
    {
        DataTable DataTable { get; }
        void FillSectionData(SectionData sectionData, TableCollection whichData);

        void FillAttributeData(AttributeData attributeData, TableCollection whichData);    
    }
}
