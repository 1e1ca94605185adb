/*
 * Attaches a LAN record to a device by the device's LAN GUID, and serves as a data source that
 * exposes itself as a lazily built table and hands itself to DataSourceHelper for attribute and
 * section filling.
 */
using System.Data;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.CALTETIXLan;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
    public class Lan : DTOBasic, IChildDataSource
    {
        private DataTable m_DataTable;
        public DataTable DataTable
        {
            get
            {
                // The table is built from this object on first read and then reused, so property
                // changes made after that read do not appear in it.
                if (m_DataTable == null)
                    m_DataTable = To.CreateDataTable(this);
                return m_DataTable;
            }
        }

        /// <summary>
        /// Skips when a LAN is already attached. Without CALTETIXLanGUID, LanDTO stays null.
        /// </summary>
        public static void Load(Device parent, CommandManager command)
        {
            if (parent.LanDTO != null)
                return;
            if (parent.CALTETIXLanGUID.HasValue)
            {
                parent.LanDTO = command.Lan.TryLoadDataByGuid(parent.CALTETIXLanGUID.Value);
            }
        }

        private void LoadChildData(CommandManager command)
        {
        }

        public void FillAttributeData(AttributeData attributeData, TableCollection tablesToLoad)
        {
            DataSourceHelper.FillAttributeData(attributeData, tablesToLoad, this);
        }
        public void FillSectionData(SectionData sectionData, TableCollection tablesToLoad)
        {
            DataSourceHelper.FillSectionData(sectionData, tablesToLoad, this);
        }
    }
}
