using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.Utilities;
using AS5300PhoneRecord = Unique.Lib.Model.Display.AS5300Phone;

namespace Unique.SwitchAPI.AS5300
{
    /// <summary>
    /// Lists for the AS5300 set screens. The switch's own provisioning service is reached through
    /// the AS5300 SOAP proxies, which are not part of this build; the lists are therefore taken
    /// from the AS5300 sets CAIRS already holds for the switch.
    /// </summary>
    public static partial class AS5300DataAccess
    {
        private const string SwitchGuidKey = "SwitchGUID";

        /// <summary>
        /// The domains in use on the switch of the set being edited, distinct and sorted.
        /// </summary>
        public static List<string> LoadDomainList(ModelState modelState)
        {
            return LoadSwitchValues(modelState, phone => phone.Domain);
        }

        /// <summary>
        /// The set types in use on the switch of the set being edited, distinct and sorted.
        /// </summary>
        public static List<string> LoadTypeList(ModelState modelState)
        {
            return LoadSwitchValues(modelState, phone => phone.Type);
        }

        private static List<string> LoadSwitchValues(ModelState modelState, Func<AS5300PhoneRecord, string> value)
        {
            Guid switchGuid = GetSwitchGuid(modelState);
            if (switchGuid == Guid.Empty)
                return new List<string>();

            return AS5300PhoneRecord.Fetch("WHERE SwitchGUID = @0", switchGuid)
                .Select(value)
                .Where(v => !string.IsNullOrWhiteSpace(v))
                .Distinct(StringComparer.OrdinalIgnoreCase)
                .OrderBy(v => v, StringComparer.OrdinalIgnoreCase)
                .ToList();
        }

        /// <summary>
        /// The switch named in the model state, else the SwitchGUID of the first row of the first
        /// table of the model state's DataSet that has that column; Guid.Empty when neither has one.
        /// </summary>
        private static Guid GetSwitchGuid(ModelState modelState)
        {
            if (modelState?.HashTable == null)
                return Guid.Empty;

            if (modelState.HashTable.ContainsKey(SwitchGuidKey))
            {
                Guid fromKey = GuidHelper.ObjectToGuid(modelState.HashTable[SwitchGuidKey]);
                if (fromKey != Guid.Empty)
                    return fromKey;
            }

            var ds = modelState.HashTable.ContainsKey("DataSet") ? modelState.HashTable["DataSet"] as DataSet : null;
            if (ds == null)
                return Guid.Empty;

            foreach (DataTable table in ds.Tables)
            {
                if (table.Columns.Contains(SwitchGuidKey) && table.Rows.Count > 0)
                    return GuidHelper.ObjectToGuid(table.Rows[0][SwitchGuidKey]);
            }
            return Guid.Empty;
        }
    }
}
