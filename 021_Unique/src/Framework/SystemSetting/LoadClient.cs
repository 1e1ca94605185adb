using System.Data;
using Unique.Framework.SystemSetting.Model;
using Unique.Utilities;

namespace Unique.Framework.SystemSetting
{
    /// <summary>
    /// Builds the client's settings from the answer to "Maintenance.GetAllSystemSettings".
    /// </summary>
    public static class LoadClient
    {
        /// <summary>
        /// The settings of the first table of the answer's "DataSet", with the answer's
        /// "ServerRevision".
        /// </summary>
        public static SettingManager LoadSystemSettings(ModelState p_modelState)
        {
            DataSet ds = (DataSet)p_modelState.HashTable["DataSet"];
            return new SettingManager(ds.Tables[0])
            {
                ServerRevision = ConvHelper.TryInteger(p_modelState.HashTable["ServerRevision"], 0)
            };
        }
    }
}
