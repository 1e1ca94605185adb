/*
 * Column names for ChartGridByUser, as SchemaDef constants and as SchemaName methods. The methods
 * derive each name with nameof and can prefix ChartGridByUser.
 */
namespace Unique.DTO.Table.ChartGridByUser
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ChartGridByUser";
        public const string FdGUID = "GUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdChartGrid = "ChartGrid";
    }
}

namespace Unique.DTO.Table.ChartGridByUser
{
    public class SchemaName
    {
        public string TableOrViewName() {
            return "ChartGridByUser";
        }

        public string FnGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.GUID);
            if (includeTableName == true) {
                rtn = "ChartGridByUser." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// Note the casing: this table's column is UserGUID, while ChartDetailByUser uses UserGuid.
        /// </summary>
        public string FnUserGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.UserGUID);
            if (includeTableName == true) {
                rtn = "ChartGridByUser." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// FnChartGrid(true) returns ChartGridByUser.ChartGrid; the default false returns
        /// ChartGrid.
        /// </summary>
        public string FnChartGrid(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.ChartGrid);
            if (includeTableName == true) {
                rtn = "ChartGridByUser." + rtn;
            }
            return rtn;
        }
    }
}
