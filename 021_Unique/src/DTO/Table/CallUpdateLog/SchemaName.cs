/*
 * Column names for CallUpdateLog as SchemaDef constants and as SchemaName methods. Both methods
 * use nameof on DTOBasic, so they follow the property names.
 */
namespace Unique.DTO.Table.CallUpdateLog
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CallUpdateLog";
        public const string FdGUID = "GUID";
        public const string FdTransactionGUID = "TransactionGUID";
    }
}

namespace Unique.DTO.Table.CallUpdateLog
{
    public class SchemaName
    {
        public string TableOrViewName() {
            return "CallUpdateLog";
        }

        public string FnGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.GUID);
            if (includeTableName == true) {
                rtn = "CallUpdateLog." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// With includeTableName true this returns CallUpdateLog.TransactionGUID, otherwise just
        /// TransactionGUID.
        /// </summary>
        public string FnTransactionGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.TransactionGUID);
            if (includeTableName == true) {
                rtn = "CallUpdateLog." + rtn;
            }
            return rtn;
        }
    }
}
