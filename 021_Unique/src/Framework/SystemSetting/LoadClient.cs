using System.Collections.Generic;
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
        /// "ServerRevision" and the switches it lists ("Switch").
        /// </summary>
        public static SettingManager LoadSystemSettings(ModelState p_modelState)
        {
            DataSet ds = (DataSet)p_modelState.HashTable["DataSet"];
            return new SettingManager(ds.Tables[0])
            {
                ServerRevision = ConvHelper.TryInteger(p_modelState.HashTable["ServerRevision"], 0),
                // The switches the user may see come with the settings (under the Switch table name).
                Switches = p_modelState.HashTable["Switch"] as List<DTO.Table.Switch.DTOBasic>
            };
        }
    }
}
