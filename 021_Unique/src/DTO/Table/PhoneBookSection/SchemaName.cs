/*
 * Supplies the PhoneBookSection table name and each column name as strings, optionally qualified
 * with the table name. Every Fn method starts from a fixed column literal. When includeTableName
 * is true, it prepends SchemaDef.TableOrViewName and a dot. The literals repeat the SchemaDef
 * constants instead of reading them, so a renamed column must be changed in both places.
 */
#pragma warning disable 1591     // Missing XML Comment

namespace Unique.DTO.Table.PhoneBookSection
{
    public class SchemaName
    {
        /// <summary>
        /// Returns the same value as SchemaDef.TableOrViewName, but through an instance call.
        /// </summary>
        public string TableOrViewName()
        {
            return "PhoneBookSection";
        }

        /// <summary>
        /// With includeTableName true this returns "PhoneBookSection.GUID"; with the default false
        /// it returns "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";

            if (includeTableName)
                columnName = SchemaDef.TableOrViewName + "." + columnName;

            return columnName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string columnName = "SiteGUID";

            if (includeTableName)
                columnName = SchemaDef.TableOrViewName + "." + columnName;

            return columnName;
        }

        public string FnPhoneBookSectionCode(bool includeTableName = false)
        {
            string columnName = "Phone_Book_Section_Code";

            if (includeTableName)
                columnName = SchemaDef.TableOrViewName + "." + columnName;

            return columnName;
        }

        public string FnPhoneBookSectionName(bool includeTableName = false)
        {
            string columnName = "Phone_Book_Section_Name";

            if (includeTableName)
                columnName = SchemaDef.TableOrViewName + "." + columnName;

            return columnName;
        }

        /// <summary>
        /// FnSortOrder(true) gives "PhoneBookSection.Sort_Order", and FnSortOrder() gives
        /// "Sort_Order", the column name rather than the property name SortOrder.
        /// </summary>
        public string FnSortOrder(bool includeTableName = false)
        {
            string columnName = "Sort_Order";

            if (includeTableName)
                columnName = SchemaDef.TableOrViewName + "." + columnName;

            return columnName;
        }

        public string FnNewPage(bool includeTableName = false)
        {
            string columnName = "New_Page";

            if (includeTableName)
                columnName = SchemaDef.TableOrViewName + "." + columnName;

            return columnName;
        }

    }
}
