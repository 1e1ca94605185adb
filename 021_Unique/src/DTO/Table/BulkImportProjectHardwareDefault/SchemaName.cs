/*
 * Supplies the table name and each column name of BulkImportProjectHardwareDefault through
 * instance methods; Query.GetHelper uses this class as the schema type argument of its helper.
 * Every column method starts from the bare column name and, on request, prefixes it with the table
 * name and a dot, reusing TableOrViewName so the two never disagree. The class keeps no state:
 * each call builds and returns a new string, and no method adds quoting or brackets, so callers
 * must wrap names themselves where the database needs it.
 */
namespace Unique.DTO.Table.BulkImportProjectHardwareDefault
{
    public class SchemaName
    {
        /// <summary>
        /// This is the single source of the table name inside this class, so changing it changes
        /// every qualified name the column methods return.
        /// </summary>
        public string TableOrViewName()
        {
            return "BulkImportProjectHardwareDefault";
        }

        /// <summary>
        /// With the default false the result is just "GUID"; passing true gives
        /// "BulkImportProjectHardwareDefault.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var name = "GUID";
            // The flag is the only branch in each column method. The prefix is always the full
            // table name, never an alias, so a query that aliases the table must build its own
            // prefix.
            if (includeTableName)
            {
                // Concatenation yields the table name, one dot, then the column name, with no
                // spaces or quoting; the same line recurs in every column method below.
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnBulkImportProjectGUID(bool includeTableName = false)
        {
            var name = "BulkImportProjectGUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        /// <summary>
        /// Returns the underscored column name rather than the property name: false gives
        /// "Hardware_Purchase_Date" and true gives
        /// "BulkImportProjectHardwareDefault.Hardware_Purchase_Date".
        /// </summary>
        public string FnHardwarePurchaseDate(bool includeTableName = false)
        {
            var name = "Hardware_Purchase_Date";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        /// <summary>
        /// This column has no underscores, matching its DTOBasic attribute, so the results are
        /// "HardwareTypeGUID" or "BulkImportProjectHardwareDefault.HardwareTypeGUID".
        /// </summary>
        public string FnHardwareTypeGUID(bool includeTableName = false)
        {
            var name = "HardwareTypeGUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnVendorGUID(bool includeTableName = false)
        {
            var name = "VendorGUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            var name = "OrganizationGUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            var name = "SiteGUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnHardwareManufacturer(bool includeTableName = false)
        {
            var name = "Hardware_Manufacturer";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnHardwareModelNumber(bool includeTableName = false)
        {
            var name = "Hardware_Model_Number";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnHardwareModelDescription(bool includeTableName = false)
        {
            var name = "Hardware_Model_Description";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnHardwareUserName(bool includeTableName = false)
        {
            var name = "Hardware_User_Name";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnHardwareUserPhone(bool includeTableName = false)
        {
            var name = "Hardware_User_Phone";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnHardwareUserEmail(bool includeTableName = false)
        {
            var name = "Hardware_User_Email";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnHardwareMemo(bool includeTableName = false)
        {
            var name = "Hardware_Memo";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        /// <summary>
        /// The three date columns put the digit after an underscore, so this returns
        /// "Hardware_Date_1", not "HardwareDate1".
        /// </summary>
        public string FnHardwareDate1(bool includeTableName = false)
        {
            var name = "Hardware_Date_1";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnHardwareDate2(bool includeTableName = false)
        {
            var name = "Hardware_Date_2";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnHardwareDate3(bool includeTableName = false)
        {
            var name = "Hardware_Date_3";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        /// <summary>
        /// Misc1 to Misc5 follow the same pattern. Any change to one of these names must match the
        /// column attribute on DTOBasic and the constant in SchemaDef, or the name returned here
        /// will differ from the column DTOBasic maps.
        /// </summary>
        public string FnHardwareMisc1(bool includeTableName = false)
        {
            var name = "Hardware_Misc_1";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnHardwareMisc2(bool includeTableName = false)
        {
            var name = "Hardware_Misc_2";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnHardwareMisc3(bool includeTableName = false)
        {
            var name = "Hardware_Misc_3";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnHardwareMisc4(bool includeTableName = false)
        {
            var name = "Hardware_Misc_4";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        /// <summary>
        /// This is the last column method. Adding a column means adding a method of the same shape
        /// here, because this class reads no attributes and lists each name by hand.
        /// </summary>
        public string FnHardwareMisc5(bool includeTableName = false)
        {
            var name = "Hardware_Misc_5";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
    }
}
