using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.SystemGUIDSetting;

namespace Unique.Framework.GUIDSetting.Data
{
    /// <summary>
    /// Saves a system GUID setting (SystemGUIDSetting) by its key: the setting's row takes the value,
    /// and a key that has no row yet gets one (018 DefaultAccount's default customer code, site,
    /// profile, organisation and account).
    /// </summary>
    public class AddOrUpdate : IDisposable
    {
        private readonly LoadByKey m_load = new LoadByKey();
        private readonly StandardInsert<DTOBasic> m_insert = new StandardInsert<DTOBasic>();
        private readonly StandardUpdate<DTOBasic> m_update = new StandardUpdate<DTOBasic>();

        public void Save(string settingKey, Guid? value)
        {
            DTOBasic setting = m_load.TryLoadFirst(settingKey);
            if (setting == null)
            {
                setting = new DTOBasic { GUID = Guid.NewGuid(), SettingKey = settingKey, RelatedGUID = value };
                m_insert.Insert(setting);
            }
            else
            {
                setting.RelatedGUID = value;
                m_update.Update(setting);
            }
        }

        public void Dispose()
        {
            m_load.Dispose();
            m_insert.Dispose();
            m_update.Dispose();
        }
    }
}
