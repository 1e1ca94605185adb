using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.SystemGUIDSetting;

namespace Unique.Framework.GUIDSetting.Data
{
    /// <summary>
    /// Reads a system GUID setting (SystemGUIDSetting) by its key.
    /// </summary>
    public class LoadByKey : StandardLoadByRelatedString<DTOBasic>
    {
        public LoadByKey()
        {
            this.SearchStringFieldName = "SettingKey";
        }

        /// <summary>The setting's GUID, or null when the key is missing or holds no GUID.</summary>
        public Guid? LoadSettingValue(string settingKey)
        {
            DTOBasic dtoSetting = this.TryLoadFirst(settingKey);
            return dtoSetting == null ? null : dtoSetting.RelatedGUID;
        }
    }
}
