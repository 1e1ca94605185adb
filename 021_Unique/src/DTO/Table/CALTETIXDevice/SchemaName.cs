/*
 * Turns the SchemaDef names of CALTETIXDevice into strings for query building, and serves as the
 * SchemaName type argument of the InstanceTableQuery that Query.GetHelper creates. The methods
 * read only constants and keep no state, so every instance returns the same strings and the order
 * of calls does not matter.
 */
namespace Unique.DTO.Table.CALTETIXDevice
{
    /// <summary>
    /// Column name lookups for CALTETIXDevice. Passing includeTableName prefixes the table; for example,
    /// FnMACAddress(true) returns "CALTETIXDevice.MAC_Address" and FnMACAddress() returns "MAC_Address".
    /// Each method reads its SchemaDef constant, so the names here and on the DTOBasic attributes
    /// cannot drift apart.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare table name, which is also the prefix each Fn method adds.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

// Table fields
        public string FnGUID(bool includeTableName = false)
        {
            // Every Fn method starts from the bare SchemaDef constant and changes it only when the
            // flag is set, so the default call gives the unqualified name.
            var name = SchemaDef.FdGUID;
            // The join is a plain dot with no brackets or quoting, for example
            // CALTETIXDevice.CALTETIX_Device_Software_Version from
            // FnCALTETIXDeviceSoftwareVersion(true).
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

        /// <summary>
        /// CALTETIXSetTypeGUID and CALTETIXLanGUID use the property spelling as their column name,
        /// so FnCALTETIXSetTypeGUID(true) gives CALTETIXDevice.CALTETIXSetTypeGUID.
        /// </summary>
        public string FnCALTETIXSetTypeGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdCALTETIXSetTypeGUID;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        public string FnMACAddress(bool includeTableName = false)
        {
            var name = SchemaDef.FdMACAddress;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        public string FnCALTETIXDeviceName(bool includeTableName = false)
        {
            var name = SchemaDef.FdCALTETIXDeviceName;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        public string FnCALTETIXDeviceType(bool includeTableName = false)
        {
            var name = SchemaDef.FdCALTETIXDeviceType;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        public string FnCALTETIXLanGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdCALTETIXLanGUID;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        public string FnCALTETIXDeviceConfigured(bool includeTableName = false)
        {
            var name = SchemaDef.FdCALTETIXDeviceConfigured;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        public string FnCALTETIXDeviceSoftwareVersion(bool includeTableName = false)
        {
            var name = SchemaDef.FdCALTETIXDeviceSoftwareVersion;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }

        /// <summary>
        /// A column added to SchemaDef needs a matching method in this same pattern before it can
        /// be looked up through this class.
        /// </summary>
        public string FnCALTETIXDeviceDescription(bool includeTableName = false)
        {
            var name = SchemaDef.FdCALTETIXDeviceDescription;
            if (includeTableName)
                name = SchemaDef.TableOrViewName + "." + name;

            return name;
        }
// View fields
    }
}
