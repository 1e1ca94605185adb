/*
 * Produces CALTETIXLan column name strings from SchemaDef for query code, and is the SchemaName
 * type argument of the InstanceTableQuery built in Query.GetHelper. The class holds no fields, so
 * its methods can be called on any instance in any order.
 */
namespace Unique.DTO.Table.CALTETIXLan
{
    /// <summary>
    /// Column name lookups for CALTETIXLan. Each method returns the bare column name, or with
    /// includeTableName the qualified form. For example, FnNECLANName(true) gives
    /// "CALTETIXLan.CALTETIX_LAN_Name" and FnNECLANName() gives "CALTETIX_LAN_Name".
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the table name alone, the prefix the Fn methods add when asked.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

// Table fields
        public string FnGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdGUID;
            // Qualifying is a plain string join with one dot and no quoting, so FnGUID(true) gives
            // CALTETIXLan.GUID.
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

        public string FnNECLANName(bool includeTableName = false)
        {
            var name = SchemaDef.FdNECLANName;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        /// <summary>
        /// Each flag column follows the same pattern; FnNECLANIsDefault(true) gives
        /// CALTETIXLan.CALTETIX_LAN_Is_Default.
        /// </summary>
        public string FnNECLANIsDefault(bool includeTableName = false)
        {
            var name = SchemaDef.FdNECLANIsDefault;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        public string FnNECLANPSTNFailover(bool includeTableName = false)
        {
            var name = SchemaDef.FdNECLANPSTNFailover;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        public string FnNECLANInterLANCalls(bool includeTableName = false)
        {
            var name = SchemaDef.FdNECLANInterLANCalls;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        /// <summary>
        /// A column added to SchemaDef can be looked up here only after a matching Fn method like
        /// this one is written.
        /// </summary>
        public string FnNECLANPublic(bool includeTableName = false)
        {
            var name = SchemaDef.FdNECLANPublic;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }
// View fields
    }
}
