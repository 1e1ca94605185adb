/*
 * Resolves a station's standard set through the first association row for the station's GUID. It
 * then loads the set's type and its buttons, which in turn load their directories and addresses.
 * Filling writes the set's own data, then every button in its list, then the set type.
 */
using System.Collections.Generic;
using System.Data;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.StandardSetDevice;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
    public class StandardSet : DTOBasic, IChildDataSource
    {
        public SetType SetTypeDTO { get; set; }
        public List<StandardButton> ButtonDTOList { get; set; }

        public static void Load(Station p_parent, CommandManager command)
        {
            if (p_parent.StandardSetDTO == null)
            {
                // Without an association row, or without a set GUID on it, the station keeps no
                // set and no child data is loaded.
                var result1 = command.StandardSetAssocFromCALTETIXStation.TryLoadFirst(p_parent.GUID);
                var standardSetGUID = result1?.StandardSetDeviceGUID;
                if (standardSetGUID.HasValue)
                    p_parent.StandardSetDTO = command.StandardSet.TryLoadDataByGuid(standardSetGUID.Value);
            }

            // Children are loaded even for a set that was already attached, so a set assigned
            // earlier still gets its type and buttons.
            p_parent.StandardSetDTO?.LoadChildData(command);
        }

        private void LoadChildData(CommandManager command)
        {
            SetType.Load(this, command);
            StandardButton.Load(this, command);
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
            DataSourceHelper.FillAttributeData(attributeData, tablesToLoad, ButtonDTOList);
            SetTypeDTO.FillAttributeData(attributeData, tablesToLoad);
        }
        public void FillSectionData(SectionData sectionData, TableCollection tablesToLoad)
        {
            DataSourceHelper.FillSectionData(sectionData, tablesToLoad, this);
            DataSourceHelper.FillSectionData(sectionData, tablesToLoad, ButtonDTOList);
            SetTypeDTO.FillSectionData(sectionData, tablesToLoad);
        }
    }
}
