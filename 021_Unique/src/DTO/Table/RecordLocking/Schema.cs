/*
 * Defines the RecordLocking table and column names as constants. SchemaName's Fn methods expose
 * them, returning either the bare name or a table-qualified one built by Qualify.
 */
namespace Unique.DTO.Table.RecordLocking
{
    public class SchemaDef
    {
        public const string TableOrViewName = "RecordLocking";
        public const string FdGUID = "GUID";
        /// <summary>
        /// Several column names add underscores that the property names lack. For example,
        /// DisplayorTableName maps to "Display_or_Table_Name" and MACAddress maps to "MAC_Address".
        /// </summary>
        public const string FdDisplayorTableName = "Display_or_Table_Name";
        public const string FdUserGUID = "UserGUID";
        public const string FdOpenTime = "Open_Time";
        public const string FdMACAddress = "MAC_Address";
        public const string FdComputerName = "Computer_Name";
        public const string FdSecurityMonitorGUID = "SecurityMonitorGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Returns fieldName untouched when includeTableName is false. Otherwise it prepends the
        /// table and a dot, so Qualify("Open_Time", true) gives "RecordLocking.Open_Time".
        /// </summary>
        private static string Qualify(string fieldName, bool includeTableName)
        {
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdGUID, includeTableName);
        }

        public string FnDisplayorTableName(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdDisplayorTableName, includeTableName);
        }

        public string FnUserGUID(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdUserGUID, includeTableName);
        }

        public string FnOpenTime(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdOpenTime, includeTableName);
        }

        public string FnMACAddress(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdMACAddress, includeTableName);
        }

        public string FnComputerName(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdComputerName, includeTableName);
        }

        /// <summary>
        /// Like every Fn method, this defaults to the unqualified name, "SecurityMonitorGUID".
        /// </summary>
        public string FnSecurityMonitorGUID(bool includeTableName = false)
        {
            return Qualify(SchemaDef.FdSecurityMonitorGUID, includeTableName);
        }
    }
}
