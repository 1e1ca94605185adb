using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile
{
    /// <summary>
    /// What a CALTETIX config file is built from: its record (root tag, XML encoding ...) and its
    /// data entries in Position order. The client sends it as JSON for a live preview.
    /// </summary>
    public class FileConfig
    {
        public Unique.DTO.Table.CALTETIXConfigFile.DTOBasic FileDTO { get; set; }

        public List<Unique.DTO.Table.CALTETIXConfigFileDataEntry.DTOBasic> DataEntryList { get; set; } = new List<Unique.DTO.Table.CALTETIXConfigFileDataEntry.DTOBasic>();

        /// <summary>
        /// The config as a form holds it: the file record is the first row of fileData's first
        /// table, the entries are the rows of dataEntryData's first table (deleted rows left out).
        /// </summary>
        public static FileConfig NewUsingFormData(DataSet fileData, DataSet dataEntryData)
        {
            var config = new FileConfig();
            if (fileData != null && fileData.Tables.Count > 0 && fileData.Tables[0].Rows.Count > 0)
            {
                config.FileDTO = Unique.CoreBase.DTO.Transfer.From.DataRow<Unique.DTO.Table.CALTETIXConfigFile.DTOBasic>(fileData.Tables[0].Rows[0]);
            }
            if (dataEntryData != null && dataEntryData.Tables.Count > 0)
            {
                config.DataEntryList = Unique.CoreBase.DTO.Transfer.From.DataTable<Unique.DTO.Table.CALTETIXConfigFileDataEntry.DTOBasic>(dataEntryData.Tables[0])
                    .OrderBy(entry => entry.Position).ToList();
            }
            return config;
        }
    }
}
