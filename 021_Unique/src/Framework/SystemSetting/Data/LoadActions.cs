using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.SystemSetting.Model;
using SettingDTO = Unique.DTO.Table.SystemSettings.DTOBasic;
using SettingSchema = Unique.DTO.Table.SystemSettings.SchemaDef;

namespace Unique.Framework.SystemSetting.Data
{
    /// <summary>
    /// Loads system settings from the database.
    /// </summary>
    public static class LoadActions
    {
        /// <summary>
        /// The settings of one category, e.g. "Call Record Auto Archive".
        /// </summary>
        public static SettingManager LoadByCategory(string category)
        {
            return new SettingManager(CommonQuery<SettingDTO>.List(category, SettingSchema.FdCategory));
        }
    }
}
