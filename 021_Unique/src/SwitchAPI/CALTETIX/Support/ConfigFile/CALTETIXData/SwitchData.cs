/*
 * Attaches a device's switch, loaded by the device's switch GUID, and acts as a data source whose
 * filling writes the switch's own data and then its connection list.
 */
using System.Collections.Generic;
using System.Data;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.Switch;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
    public class SwitchData : DTOBasic, IChildDataSource
    {
        public List<SwitchConnection> Connections { get; set; }

        public SwitchLineParameter Parameter { get; set; }

        public static void Load(Device parent, CommandManager command)
        {
            // Unlike the other loaders here, there is no early return, so each call loads the
            // switch again and replaces whatever the device held.
            parent.SwitchDTO = command.LoadSwitch(parent.SwitchGUID);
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
            DataSourceHelper.FillAttributeData(attributeData, tablesToLoad, Connections);
        }
        public void FillSectionData(SectionData sectionData, TableCollection tablesToLoad)
        {
            DataSourceHelper.FillSectionData(sectionData, tablesToLoad, this);
            DataSourceHelper.FillSectionData(sectionData, tablesToLoad, Connections);
        }
    }
}
