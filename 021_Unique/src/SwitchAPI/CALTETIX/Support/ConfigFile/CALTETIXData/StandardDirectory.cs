/*
 * Resolves the directory entry a button points to and, from it, the entry's address, storing each
 * on its parent. When filling, the entry writes its own data and then its address's data, if an
 * address was found.
 */
using System.Data;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.StandardDirectory;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
    public class StandardDirectory : DTOBasic, IChildDataSource
    {
        public Address AddressDTO { get; set; }

        public static void Load(StandardButton p_parent, CommandManager command)
        {
            // Only the fetch is skipped when the directory is already set. The child load below
            // still runs, and Address.Load returns early on its own if the address is present.
            if (p_parent.StandardDirectoryDTO == null)
            {
                var dirGUID = p_parent.StandardDirectoryGUID;
                // A button with no directory GUID gets no directory and no address.
                if (dirGUID == null)
                    return;

                p_parent.StandardDirectoryDTO = command.StandardDirectory.TryLoadDataByGuid(dirGUID.Value);
            }

            p_parent.StandardDirectoryDTO?.LoadChildData(command);
        }

        private void LoadChildData(CommandManager command)
        {
            Address.Load(this, command);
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

        /// <summary>
        /// Set by Address.Load when the association row is found, even if the address it names is
        /// not.
        /// </summary>
        public Unique.DTO.Table.StandardDirectoryCALTETIXAddressAssoc.DTOBasic StandardDirectoryAddressAssocDTO { get; internal set; }

        public Unique.DTO.Table.CALTETIXStationAddressAssoc.DTOBasic CALTETIXStationAddressAssocDTO { get; set; }

        public void FillAttributeData(AttributeData attributeData, TableCollection tablesToLoad)
        {
            DataSourceHelper.FillAttributeData(attributeData, tablesToLoad, this);
            AddressDTO?.FillAttributeData(attributeData, tablesToLoad);
        }
        public void FillSectionData(SectionData sectionData, TableCollection tablesToLoad)
        {
            DataSourceHelper.FillSectionData(sectionData, tablesToLoad, this);
            AddressDTO?.FillSectionData(sectionData, tablesToLoad);
        }
    }
}
