/*
 * Loads a button set's buttons and, through each button, its directory entry and that entry's
 * address, so the whole chain is ready before filling. Filling writes the button's own data first
 * and then delegates to its directory when one is attached.
 */
using System.Data;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.StandardButton;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
    public class StandardButton : DTOBasic, IChildDataSource
    {
        public StandardDirectory StandardDirectoryDTO { get; set; }

        public static void Load(StandardSet p_parent, CommandManager command)
        {
            var p_results = p_parent.ButtonDTOList;
            // A list already present on the set is reused rather than replaced by LoadAll on the
            // set's GUID.
            if (p_results == null)
            {
                p_results = command.StandardButton.LoadAll(p_parent.GUID);
            }
            // Child data is loaded for a preset list too, so buttons assigned from elsewhere still
            // get their directories resolved.
            foreach (var p_childResult in p_results)
                p_childResult.LoadChildData(command);
            p_parent.ButtonDTOList = p_results;
        }

        internal void LoadChildData(CommandManager command)
        {
            StandardDirectory.Load(this, command);
        }

        private DataTable m_DataTable;
        public DataTable DataTable
        {
            get
            {
                if (m_DataTable == null)
                    m_DataTable = To.CreateDataTable(this);
                return m_DataTable;
            }
        }

        public void FillAttributeData(AttributeData attributeData, TableCollection tablesToLoad)
        {
            DataSourceHelper.FillAttributeData(attributeData, tablesToLoad, this);
            StandardDirectoryDTO?.FillAttributeData(attributeData, tablesToLoad);
        }
        public void FillSectionData(SectionData sectionData, TableCollection tablesToLoad)
        {
            DataSourceHelper.FillSectionData(sectionData, tablesToLoad, this);
            StandardDirectoryDTO?.FillSectionData(sectionData, tablesToLoad);
        }
    }
}
