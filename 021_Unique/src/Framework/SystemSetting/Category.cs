namespace Unique.Framework.SystemSetting.Category
{
    /// <summary>
    /// The SOLR search settings.
    /// </summary>
    public static class SOLR
    {
        public const string EnableSOLRSearchSettingName = "Enable SOLR Search";

        public static bool EnableSOLRSearch()
        {
            return LoadStandard.GetBoolean(EnableSOLRSearchSettingName, false);
        }

        /// <summary>
        /// The setting, or defaultValue when it can't be read (no database reached).
        /// </summary>
        public static bool TryGetIsEnabled(bool defaultValue)
        {
            try
            {
                return LoadStandard.GetBoolean(EnableSOLRSearchSettingName, defaultValue);
            }
            catch (System.Exception)
            {
                return defaultValue;
            }
        }
    }
}
