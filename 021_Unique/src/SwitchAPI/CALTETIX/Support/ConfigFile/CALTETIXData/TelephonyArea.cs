/*
 * Attaches a telephony area to a station by the station's area GUID, and serves as a data source
 * that exposes a lazily built table and passes itself to DataSourceHelper for filling.
 */
using System.Data;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.CALTETIXTelephonyArea;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
    public class TelephonyArea : DTOBasic, IChildDataSource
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
            // An area already on the station is kept without a new lookup, and a station without
            // an area GUID is left without an area.
            if (parent.TelephonyAreaDTO != null)
                return;
            var telephonyAreaGUID = parent.CALTETIXTelephonyAreaGUID;
            if (telephonyAreaGUID.HasValue)
                parent.TelephonyAreaDTO = command.TelephonyArea.TryLoadDataByGuid(telephonyAreaGUID.Value);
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
