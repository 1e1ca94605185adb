using System.Collections.Generic;
using System.Data;
using Unique.CAIRS.Common.CommonBase.Interfaces;
using Unique.Framework.SystemSetting.Model;

namespace Unique.Framework.SystemSetting.Data
{
    /// <summary>
    /// What the client loads once at start-up and reads everywhere afterwards: the signed-in
    /// user's privileges, the system settings, the customizations and the cached metadata.
    /// </summary>
    public static partial class ApplicationData
    {
        public static IPrivileges Privileges { get; set; }
        public static SettingManager Settings { get; set; }
        public static bool DebugMode { get; set; }
        public static bool RequireSystemInit { get; set; }
        public static DataTable MenuCustomization { get; set; }
        public static DataTable ActionCustomization { get; set; }
        public static Dictionary<string, Unique.DTO.Table.SystemMetadataMain.DTOBasic> MetaMenuData { get; set; }
        public static Dictionary<string, Unique.DTO.Table.SystemMetadataMain.DTOBasic> MetaTranslationData { get; set; }
    }
}
