/*
 * Names the OperatorRegion table and its three columns as constants. SchemaName returns each
 * column either bare or prefixed by the table name and a dot.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.OperatorRegion
{
    public class SchemaDef
    {
        public const string TableOrViewName = "OperatorRegion";

        public const string FdGUID = "GUID";
        /// <summary>
        /// Region is the key column that DTOBasic marks at both class and property level.
        /// </summary>
        public const string FdRegion = "Region";
        public const string FdRegionCode = "Region_Code";
    }


    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnRegion(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdRegion;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// FnRegionCode(true) returns "OperatorRegion.Region_Code". The column name has an
        /// underscore that the RegionCode property lacks.
        /// </summary>
        public string FnRegionCode(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdRegionCode;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

    }
}
