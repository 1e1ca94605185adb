/*
 * Names the OperatorCountry table and its two columns as constants. SchemaName returns each column
 * either bare or qualified by the table, for example "OperatorCountry.Country" from
 * FnCountry(true).
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.OperatorCountry
{
    public class SchemaDef
    {
        public const string TableOrViewName = "OperatorCountry";

        public const string FdGUID = "GUID";
        /// <summary>
        /// Country is the key column that DTOBasic marks with PrimaryKey at both class and property
        /// level.
        /// </summary>
        public const string FdCountry = "Country";
    }


    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Several tables in this set also have a column named "GUID", so the qualified form
        /// "OperatorCountry.GUID" tells them apart within one statement.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnCountry(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdCountry;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

    }
}
