/*
 * Produces CALTETIXTelephonyArea column names for SQL text. Each method returns the bare name or,
 * when asked, the name prefixed with the table name and a dot. The class holds no state and is the
 * SchemaName type argument that Query.GetHelper passes to InstanceTableQuery.
 */
namespace Unique.DTO.Table.CALTETIXTelephonyArea
{
    /// <summary>
    /// Every string here must match SchemaDef and the DTOBasic attributes. A typo yields a wrong
    /// column name in the generated SQL without any compile error.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// With includeTableName true the result is "CALTETIXTelephonyArea.GUID". No quoting or brackets
        /// are added. Qualify it when joining another table that also has a GUID column, such as
        /// CALTETIXStation.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string str = "GUID";
            if (includeTableName)
            {
                str = "CALTETIXTelephonyArea." + str;
            }
            return str;
        }

        /// <summary>
        /// The parameter defaults to false, so FnCALTETIXTelephonyAreaAreaCode() returns
        /// "CALTETIX_Telephony_Area_Area_Code", and passing true gives
        /// "CALTETIXTelephonyArea.CALTETIX_Telephony_Area_Area_Code".
        /// </summary>
        public string FnCALTETIXTelephonyAreaAreaCode(bool includeTableName = false)
        {
            string str = "CALTETIX_Telephony_Area_Area_Code";
            // The prefix is always the full table name, so the qualified form doesn't suit a query
            // that aliases the table.
            if (includeTableName)
            {
                str = "CALTETIXTelephonyArea." + str;
            }
            return str;
        }

        public string FnCALTETIXTelephonyAreaCountryCode(bool includeTableName = false)
        {
            string str = "CALTETIX_Telephony_Area_Country_Code";
            if (includeTableName)
            {
                str = "CALTETIXTelephonyArea." + str;
            }
            return str;
        }

        public string FnCALTETIXTelephonyAreaCountryDefault(bool includeTableName = false)
        {
            string str = "CALTETIX_Telephony_Area_Country_Default";
            if (includeTableName)
            {
                str = "CALTETIXTelephonyArea." + str;
            }
            return str;
        }

        public string FnCALTETIXTelephonyAreaDefaultPSTNService(bool includeTableName = false)
        {
            string str = "CALTETIX_Telephony_Area_Default_PSTN_Service";
            if (includeTableName)
            {
                str = "CALTETIXTelephonyArea." + str;
            }
            return str;
        }

        public string FnCALTETIXTelephonyAreaName(bool includeTableName = false)
        {
            string str = "CALTETIX_Telephony_Area_Name";
            if (includeTableName)
            {
                str = "CALTETIXTelephonyArea." + str;
            }
            return str;
        }

        public string FnCALTETIXTelephonyAreaPbxNumber(bool includeTableName = false)
        {
            string str = "CALTETIX_Telephony_Area_Pbx_Number";
            if (includeTableName)
            {
                str = "CALTETIXTelephonyArea." + str;
            }
            return str;
        }

        public string FnCALTETIXTelephonyAreaSystemDefault(bool includeTableName = false)
        {
            string str = "CALTETIX_Telephony_Area_System_Default";
            if (includeTableName)
            {
                str = "CALTETIXTelephonyArea." + str;
            }
            return str;
        }

        /// <summary>
        /// SwitchGUID also exists on CALTETIXStation and CALTETIXProfile, so qualify it in joins.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string str = "SwitchGUID";
            if (includeTableName)
            {
                str = "CALTETIXTelephonyArea." + str;
            }
            return str;
        }

        /// <summary>
        /// The bare table name, unquoted and without a schema; it is the same text used as the
        /// prefix in the methods above.
        /// </summary>
        public string TableOrViewName()
        {
            return "CALTETIXTelephonyArea";
        }
    }
}
