/*
 * Holds the column names of the StandardSetTemplateCALTETIXDevice table in two forms: const
 * strings in SchemaDef, and SchemaName methods that can add the table name in front. The two
 * classes keep their own copies of each string, so renaming a column means editing both classes by
 * hand.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.StandardSetTemplateCALTETIXDevice
{
    /// <summary>
    /// Constant names drop underscores from the column names. FdNECLANID holds "CALTETIX_LAN_ID", and
    /// FdCALTETIXDeviceSoftwareVersion holds "CALTETIX_Device_Software_Version".
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// These are const so that they can be used as attribute arguments, since C# only accepts
        /// compile-time constants there.
        /// </summary>
        public const string TableOrViewName = "StandardSetTemplateCALTETIXDevice";
        public const string FdGUID = "GUID";
        public const string FdCALTETIXSetTypeName = "CALTETIX_Set_Type_Name";
        public const string FdCALTETIXDeviceType = "CALTETIX_Device_Type";
        public const string FdNECLANID = "CALTETIX_LAN_ID";
        public const string FdCALTETIXDeviceConfigured = "CALTETIX_Device_Configured";
        public const string FdCALTETIXDeviceSoftwareVersion = "CALTETIX_Device_Software_Version";
        public const string FdCALTETIXDeviceDescription = "CALTETIX_Device_Description";
        public const string FdStandardSetTemplateGUID = "StandardSetTemplateGUID";
        public const string FdVersionStamp = "VersionStamp";
    }
    
    /// <summary>
    /// Each method hard-codes the prefix "StandardSetTemplateCALTETIXDevice.", which must change along
    /// with the TableOrViewName constant.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, but through a method that needs a
        /// SchemaName instance.
        /// </summary>
        public string TableOrViewName() { return "StandardSetTemplateCALTETIXDevice"; }
        /// <summary>
        /// Every Fn method works the same way: it starts from the bare column name and adds the
        /// table name and a dot only when includeTableName is true. FnGUID() gives "GUID" and
        /// FnGUID(true) gives "StandardSetTemplateCALTETIXDevice.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) { var name = "GUID"; if (includeTableName) { name = "StandardSetTemplateCALTETIXDevice." + name; } return name; }
        public string FnCALTETIXSetTypeName(bool includeTableName = false) { var name = "CALTETIX_Set_Type_Name"; if (includeTableName) { name = "StandardSetTemplateCALTETIXDevice." + name; } return name; }
        public string FnCALTETIXDeviceType(bool includeTableName = false) { var name = "CALTETIX_Device_Type"; if (includeTableName) { name = "StandardSetTemplateCALTETIXDevice." + name; } return name; }
        /// <summary>
        /// FnNECLANID(true) returns "StandardSetTemplateCALTETIXDevice.CALTETIX_LAN_ID". With false it
        /// returns the bare column name.
        /// </summary>
        public string FnNECLANID(bool includeTableName = false) { var name = "CALTETIX_LAN_ID"; if (includeTableName) { name = "StandardSetTemplateCALTETIXDevice." + name; } return name; }
        /// <summary>
        /// The default of false keeps the name unqualified, which is ambiguous when a query joins
        /// another table that has a column of the same name.
        /// </summary>
        public string FnCALTETIXDeviceConfigured(bool includeTableName = false) { var name = "CALTETIX_Device_Configured"; if (includeTableName) { name = "StandardSetTemplateCALTETIXDevice." + name; } return name; }
        public string FnCALTETIXDeviceSoftwareVersion(bool includeTableName = false) { var name = "CALTETIX_Device_Software_Version"; if (includeTableName) { name = "StandardSetTemplateCALTETIXDevice." + name; } return name; }
        public string FnCALTETIXDeviceDescription(bool includeTableName = false) { var name = "CALTETIX_Device_Description"; if (includeTableName) { name = "StandardSetTemplateCALTETIXDevice." + name; } return name; }
        public string FnStandardSetTemplateGUID(bool includeTableName = false) { var name = "StandardSetTemplateGUID"; if (includeTableName) { name = "StandardSetTemplateCALTETIXDevice." + name; } return name; }
        /// <summary>
        /// VersionStamp and GUID appear under these same names in other tables, so add the table
        /// name to them whenever a query names more than one table.
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false) { var name = "VersionStamp"; if (includeTableName) { name = "StandardSetTemplateCALTETIXDevice." + name; } return name; }       
    }
}
