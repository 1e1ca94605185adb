/*
 * Column names for CellPhoneType as SchemaDef constants and as SchemaName methods that can prefix
 * CellPhoneType.
 */
namespace Unique.DTO.Table.CellPhoneType
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CellPhoneType";
        public const string FdGUID = "GUID";
        public const string FdCellPhoneType = "Cell_Phone_Type";
    }
}

namespace Unique.DTO.Table.CellPhoneType
{
    public class SchemaName
    {
        public string TableOrViewName() {
            return "CellPhoneType";
        }

        /// <summary>
        /// nameof keeps this tied to the DTOBasic property.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.GUID);
            if (includeTableName == true) {
                rtn = "CellPhoneType." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// Returns the column name Cell_Phone_Type, not the property name; with true it gives
        /// CellPhoneType.Cell_Phone_Type.
        /// </summary>
        public string FnCellPhoneType(bool includeTableName = false) {
            string rtn = "Cell_Phone_Type";
            if (includeTableName == true) {
                rtn = "CellPhoneType." + rtn;
            }
            return rtn;
        }
    }
}
