/*
 * Attaches an address to a directory entry in two lookups: first the association row for the
 * directory's GUID, then the address that row names. Both results are stored on the parent
 * directory. The instance also serves as a data source, exposing itself as a lazily built table
 * and handing itself to DataSourceHelper for attribute and section filling.
 */
using System.Data;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.CALTETIXAddress;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
    public class Address : DTOBasic, IChildDataSource
    {
        public static void Load(StandardDirectory parent, CommandManager command)
        {
            // A directory that already has an address is left as it is, so repeated loads make no
            // further queries.
            if (parent.AddressDTO != null)
                return;

            var result = command.CALTETIXAddressAssocFromStandardDirectory.TryLoadFirst(parent.GUID);
            if (result == null)
                return;
            // The association is kept even if the address lookup below finds nothing.
            parent.StandardDirectoryAddressAssocDTO = result;
            parent.AddressDTO = command.Address.TryLoadDataByGuid(result.CALTETIXAddressGUID);

            parent.AddressDTO?.LoadChildData(command);
        }

        private void LoadChildData(CommandManager command)
        {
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
        }
        public void FillSectionData(SectionData sectionData, TableCollection tablesToLoad)
        {
            DataSourceHelper.FillSectionData(sectionData, tablesToLoad, this);
        }
    }
}
