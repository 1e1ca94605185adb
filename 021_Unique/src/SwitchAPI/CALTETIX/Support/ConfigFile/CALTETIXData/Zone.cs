/*
 * Attaches a zone to a station by the station's zone GUID, and serves as a data source that
 * exposes a lazily built table and passes itself to DataSourceHelper for filling.
 */
using System.Data;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.CALTETIXZone;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
    public class Zone : DTOBasic, IChildDataSource
    {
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

        public static void Load(Station parent, CommandManager command)
        {
            // A zone already attached is kept and no lookup is made; without a zone GUID, the zone
            // stays unset.
            if (parent.ZoneDTO != null)
                return;
            var zoneGUID = parent.CALTETIXZoneGUID;
            if (zoneGUID.HasValue)
                parent.ZoneDTO = command.Zone.TryLoadDataByGuid(zoneGUID.Value);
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
