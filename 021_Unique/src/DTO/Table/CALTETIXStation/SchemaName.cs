/*
 * Builds CALTETIXStation column names for SQL text, one method per column, each optionally
 * prefixed with the table name. The methods keep no state, so any instance gives the same results.
 * Query.GetHelper passes this type as the second type argument of InstanceTableQuery.
 */
namespace Unique.DTO.Table.CALTETIXStation
{
    /// <summary>
    /// Column-name builder for SQL text. includeTableName prefixes "CALTETIXStation." with no quoting,
    /// so FnCALTETIXPort(true) gives "CALTETIXStation.CALTETIX_Port". Every string must match SchemaDef and
    /// DTOBasic.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// GUID is also the key column name on CALTETIXTelephonyArea and CALTETIXProfile, so an
        /// unqualified "GUID" is ambiguous in a join with either table; pass true there.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string str = "GUID";
            // The prefix is always the full table name, so these qualified forms don't fit a query
            // that gives the table an alias.
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        public string FnCALTETIXDeviceGUID(bool includeTableName = false)
        {
            string str = "CALTETIXDeviceGUID";
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        /// <summary>
        /// Like the profile, zone and telephony area columns, this one maps to a nullable Guid. In
        /// SQL an equality test against NULL is never true, so an inner join on this column leaves
        /// out rows where it is NULL.
        /// </summary>
        public string FnCALTETIXPickupGroupGUID(bool includeTableName = false)
        {
            string str = "CALTETIXPickupGroupGUID";
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        public string FnCALTETIXPort(bool includeTableName = false)
        {
            string str = "CALTETIX_Port";
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        public string FnCALTETIXProfileGUID(bool includeTableName = false)
        {
            string str = "CALTETIXProfileGUID";
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        public string FnCALTETIXStationDropLoopCurrent(bool includeTableName = false)
        {
            string str = "CALTETIX_Station_Drop_Loop_Current";
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        public string FnCALTETIXStationHotDeskEnabled(bool includeTableName = false)
        {
            string str = "CALTETIX_Station_Hot_Desk_Enabled";
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        /// <summary>
        /// Because the parameter defaults to false, FnCALTETIXStationInService() with no argument
        /// returns the bare column name "CALTETIX_Station_In_Service".
        /// </summary>
        public string FnCALTETIXStationInService(bool includeTableName = false)
        {
            string str = "CALTETIX_Station_In_Service";
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        public string FnCALTETIXStationName(bool includeTableName = false)
        {
            string str = "CALTETIX_Station_Name";
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        public string FnCALTETIXStationStutterDialTone(bool includeTableName = false)
        {
            string str = "CALTETIX_Station_Stutter_Dial_Tone";
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        public string FnCALTETIXTelephonyAreaGUID(bool includeTableName = false)
        {
            string str = "CALTETIXTelephonyAreaGUID";
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        public string FnCALTETIXZoneGUID(bool includeTableName = false)
        {
            string str = "CALTETIXZoneGUID";
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        /// <summary>
        /// SwitchGUID also exists on CALTETIXTelephonyArea and CALTETIXProfile, so qualify it in joins.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string str = "SwitchGUID";
            if (includeTableName)
            {
                str = "CALTETIXStation." + str;
            }
            return str;
        }

        /// <summary>
        /// Returns the bare table name with no schema or quoting. It is the same text each Fn
        /// method puts before the dot.
        /// </summary>
        public string TableOrViewName()
        {
            return "CALTETIXStation";
        }
    }
}
