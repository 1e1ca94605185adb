/*
 * Maps the StandardSetCiscoPhoneAssoc table. Each row ties a standard-set device to a Cisco
 * device, by name and by switch, and has three optional GUID columns that may be null. InstallType
 * holds three fixed strings. SchemaName gives column names at run time and implements no
 * interface. SchemaDef holds the same names as constants for DTOBasic's attributes, so the two
 * must change together. Copy and Compare.IsMatch work on single rows, and Query.GetHelper returns
 * a typed query helper.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using SchemaName = Unique.DTO.Table.StandardSetCiscoPhoneAssoc.SchemaName;
using SchemaDef = Unique.DTO.Table.StandardSetCiscoPhoneAssoc.SchemaDef;
using System;

namespace Unique.DTO.Table.StandardSetCiscoPhoneAssoc
{
    /// <summary>
    /// The values are exact text, spaces and capitals included. "Extension Mobility Profile" and
    /// "CTI Route Point" contain spaces, so any comparison against them must match character for
    /// character.
    /// </summary>
    public class InstallType
    {
        public const String Phone = "Phone";
        public const String ExtensionMobilityProfile = "Extension Mobility Profile";
        public const String CTIRoutePoint = "CTI Route Point";
    }

    public class SchemaDef
    {
        /// <summary>
        /// The table name matches the namespace name, and SchemaName.TableOrViewName returns the
        /// same text, so a rename must change both.
        /// </summary>
        public const String TableOrViewName = "StandardSetCiscoPhoneAssoc";
        public const String FdGUID = "GUID";
        public const String FdStandardSetDeviceGUID = "StandardSetDeviceGUID";
        public const String FdCiscoDeviceName = "CiscoDeviceName";
        public const String FdSwitchGUID = "SwitchGUID";
        public const String FdCiscoPhoneGuid = "CiscoPhoneGuid";
        public const String FdCiscoCtiGuid = "CiscoCtiGuid";
        public const String FdCiscoMobilityProfileGUID = "CiscoMobilityProfileGUID";

    }

    public partial class SchemaName
    {
        public String TableOrViewName()
        {
            return "StandardSetCiscoPhoneAssoc";
        }

        /// <summary>
        /// Each Fn method returns the bare column name, or with true prefixes it with
        /// "StandardSetCiscoPhoneAssoc.". For example, FnCiscoCtiGuid(true) gives
        /// "StandardSetCiscoPhoneAssoc.CiscoCtiGuid". The mixed "Guid" and "GUID" casing copies the
        /// column spellings exactly.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            String fieldName = "GUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;

        }

        public String FnStandardSetDeviceGUID(Boolean includeTableName = false)
        {
            String fieldName = "StandardSetDeviceGUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;

        }

        public String FnCiscoDeviceName(Boolean includeTableName = false)
        {
            String fieldName = "CiscoDeviceName";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;

        }

        public String FnSwitchGUID(Boolean includeTableName = false)
        {
            String fieldName = "SwitchGUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;

        }

        public String FnCiscoPhoneGuid(Boolean includeTableName = false)
        {
            String fieldName = "CiscoPhoneGuid";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;

        }

        public String FnCiscoCtiGuid(Boolean includeTableName = false)
        {
            String fieldName = "CiscoCtiGuid";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;

        }

        public String FnCiscoMobilityProfileGUID(Boolean includeTableName = false)
        {
            String fieldName = "CiscoMobilityProfileGUID";
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;

        }

    }

    [Serializable]
    [DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }

        [DTOReflection.Column(SchemaDef.FdStandardSetDeviceGUID)]
        [Column(SchemaDef.FdStandardSetDeviceGUID)]
        public System.Guid StandardSetDeviceGUID { get; set; }

        /// <summary>
        /// CiscoDeviceName is the only reference-typed property and may be null. Copy shares the
        /// same string with the original, which causes no coupling because strings are immutable.
        /// </summary>
        [DTOReflection.Column(SchemaDef.FdCiscoDeviceName)]
        [Column(SchemaDef.FdCiscoDeviceName)]
        public String CiscoDeviceName { get; set; }

        [DTOReflection.Column(SchemaDef.FdSwitchGUID)]
        [Column(SchemaDef.FdSwitchGUID)]
        public System.Guid SwitchGUID { get; set; }

        /// <summary>
        /// The three nullable GUIDs can hold null, which NPoco stores as a database NULL. The
        /// non-nullable GUIDs above hold Guid.Empty if left unset.
        /// </summary>
        [DTOReflection.Column(SchemaDef.FdCiscoPhoneGuid)]
        [Column(SchemaDef.FdCiscoPhoneGuid)]
        public System.Guid? CiscoPhoneGuid { get; set; }

        [DTOReflection.Column(SchemaDef.FdCiscoCtiGuid)]
        [Column(SchemaDef.FdCiscoCtiGuid)]
        public System.Guid? CiscoCtiGuid { get; set; }

        [DTOReflection.Column(SchemaDef.FdCiscoMobilityProfileGUID)]
        [Column(SchemaDef.FdCiscoMobilityProfileGUID)]
        public System.Guid? CiscoMobilityProfileGUID { get; set; }

    }

    public partial class DTOBasic
    {
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Checks all seven fields in declaration order and returns false at the first difference.
        /// CiscoDeviceName uses string !=, which is ordinal and case-sensitive: "ABC" and "abc"
        /// differ, while two nulls match. The nullable GUIDs use lifted comparison, so null matches
        /// null but never a value. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.StandardSetDeviceGUID != second.StandardSetDeviceGUID)
                return false;
            if (first.CiscoDeviceName != second.CiscoDeviceName)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            if (first.CiscoPhoneGuid != second.CiscoPhoneGuid)
                return false;
            if (first.CiscoCtiGuid != second.CiscoCtiGuid)
                return false;
            if (first.CiscoMobilityProfileGUID != second.CiscoMobilityProfileGUID)
                return false;

            return true;
        }

    }

    public partial class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call returns a new InstanceTableQuery typed with this namespace's DTOBasic and
        /// SchemaName. Unlike the other three methods there, it is not tied to any row.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
