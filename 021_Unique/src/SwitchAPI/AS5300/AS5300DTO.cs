using System.Collections.Generic;
using System.Data;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.AS5300Phone;
using Unique.Utilities;

namespace Unique.SwitchAPI.AS5300
{
    /// <summary>
    /// The AS5300 phone a request or a form is about, as a DTO.
    /// </summary>
    public static class AS5300DTO
    {
        /// <summary>
        /// The phone in the model's "DTOSingle" (as the client sends it), else the first phone
        /// row of its "DataSet"; null when the model holds neither. (As PassthroughDeviceDTO does for passthrough devices.)
        /// </summary>
        public static DTOBasic GetFirst(ModelState modelState)
        {
            if (modelState?.HashTable == null)
                return null;
            if (modelState.HashTable["DTOSingle"] is DTOBasic single)
                return single;
            return GetFirst(modelState.HashTable["DataSet"] as DataSet);
        }

        /// <summary>
        /// The first row of the AS5300Phone table of the DataSet (its first table when no
        /// table has that name), as a DTO; null when there is no such row.
        /// </summary>
        public static DTOBasic GetFirst(DataSet dataSet)
        {
            if (dataSet == null || dataSet.Tables.Count == 0)
                return null;
            DataTable table = dataSet.Tables.Contains(SchemaDef.TableOrViewName) ? dataSet.Tables[SchemaDef.TableOrViewName] : dataSet.Tables[0];
            List<DTOBasic> rows = From.DataTable<DTOBasic>(table);
            return rows.Count == 0 ? null : rows[0];
        }
    }
}
