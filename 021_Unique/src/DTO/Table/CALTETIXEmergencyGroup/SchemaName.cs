/*
 * Builds column name strings for CALTETIXEmergencyGroup from SchemaDef and is the SchemaName type
 * given to InstanceTableQuery by Query.GetHelper; it holds no state, so any instance gives the
 * same answers.
 */
namespace Unique.DTO.Table.CALTETIXEmergencyGroup
{
    /// <summary>
    /// With includeTableName, each lookup prefixes the table name. For example,
    /// FnCALTETIXEmergencyGroupNumber(true) returns "CALTETIXEmergencyGroup.CALTETIX_Emergency_Group_Number";
    /// without the flag it returns the bare column name.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare table name, the same text the Fn methods put before the dot.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

// Table fields
        public string FnGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdGUID;
            // The flag prepends the table and one dot, with no brackets or quotes, as in
            // CALTETIXEmergencyGroup.GUID from FnGUID(true).
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdSwitchGUID;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        public string FnCALTETIXEmergencyGroupName(bool includeTableName = false)
        {
            var name = SchemaDef.FdCALTETIXEmergencyGroupName;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        public string FnCALTETIXEmergencyGroupNumber(bool includeTableName = false)
        {
            var name = SchemaDef.FdCALTETIXEmergencyGroupNumber;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        /// <summary>
        /// CallerId keeps its mixed case in the column name, so FnCALTETIXEmergencyGroupCallerId()
        /// returns CALTETIX_Emergency_Group_CallerId exactly.
        /// </summary>
        public string FnCALTETIXEmergencyGroupCallerId(bool includeTableName = false)
        {
            var name = SchemaDef.FdCALTETIXEmergencyGroupCallerId;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }
// View fields
    }
}
