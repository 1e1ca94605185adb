/*
 * Describes the CiscoExtensionMobilityLogin table, whose rows pair a physical set with a profile,
 * each identified by both a Cisco phone GUID and a CUCM GUID, together with current and last user
 * data and a login date. User identity is kept twice: as nullable owner GUIDs and as CUCM
 * identifiers held in string columns. The layout matches the other table files, with constants,
 * prefix-aware name methods, a GUID-keyed row class, an equality check over all eleven fields and
 * a query entry point; column strings are repeated in each part and must change together.
 */
using System;
using Unique;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using DtoReflection = Unique.Utilities.DTO.Reflection;
using NPocoMap = Unique.Lib.NPoco;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.CiscoExtensionMobilityLogin
{
    /// <summary>
    /// Eleven column-name constants, one per DTOBasic property, in the same order as the properties
    /// and the IsMatch checks.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "CiscoExtensionMobilityLogin";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdPhysicalSetCiscoPhoneGuid = "PhysicalSetCiscoPhoneGuid";
        public const string FdProfileCiscoPhoneGuid = "ProfileCiscoPhoneGuid";
        public const string FdProfileCucmGuid = "ProfileCucmGuid";
        public const string FdPhysicalSetCucmGuid = "PhysicalSetCucmGuid";
        public const string FdCurrentUserOwnerGuid = "CurrentUserOwnerGuid";
        public const string FdLastUserOwnerGuid = "LastUserOwnerGuid";
        public const string FdCurrentUserCucmGuidString = "CurrentUserCucmGuidString";
        public const string FdLastUserCucmGuidString = "LastUserCucmGuidString";
        public const string FdLoginDate = "LoginDate";
    }

    /// <summary>
    /// Each method returns its column name, or "CiscoExtensionMobilityLogin." plus the name when
    /// includeTableName is true; e.g. FnLoginDate(true) gives
    /// "CiscoExtensionMobilityLogin.LoginDate". The prefix is the literal table name, not an alias,
    /// so a query that aliases the table needs the bare form.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "CiscoExtensionMobilityLogin";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "CiscoExtensionMobilityLogin." + name;
            }
            return name;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string name = "SwitchGUID";
            if (includeTableName)
            {
                name = "CiscoExtensionMobilityLogin." + name;
            }
            return name;
        }

        public string FnPhysicalSetCiscoPhoneGuid(bool includeTableName = false)
        {
            string name = "PhysicalSetCiscoPhoneGuid";
            if (includeTableName)
            {
                name = "CiscoExtensionMobilityLogin." + name;
            }
            return name;
        }

        public string FnProfileCiscoPhoneGuid(bool includeTableName = false)
        {
            string name = "ProfileCiscoPhoneGuid";
            if (includeTableName)
            {
                name = "CiscoExtensionMobilityLogin." + name;
            }
            return name;
        }

        public string FnProfileCucmGuid(bool includeTableName = false)
        {
            string name = "ProfileCucmGuid";
            if (includeTableName)
            {
                name = "CiscoExtensionMobilityLogin." + name;
            }
            return name;
        }

        public string FnPhysicalSetCucmGuid(bool includeTableName = false)
        {
            string name = "PhysicalSetCucmGuid";
            if (includeTableName)
            {
                name = "CiscoExtensionMobilityLogin." + name;
            }
            return name;
        }

        public string FnCurrentUserOwnerGuid(bool includeTableName = false)
        {
            string name = "CurrentUserOwnerGuid";
            if (includeTableName)
            {
                name = "CiscoExtensionMobilityLogin." + name;
            }
            return name;
        }

        public string FnLastUserOwnerGuid(bool includeTableName = false)
        {
            string name = "LastUserOwnerGuid";
            if (includeTableName)
            {
                name = "CiscoExtensionMobilityLogin." + name;
            }
            return name;
        }

        public string FnCurrentUserCucmGuidString(bool includeTableName = false)
        {
            string name = "CurrentUserCucmGuidString";
            if (includeTableName)
            {
                name = "CiscoExtensionMobilityLogin." + name;
            }
            return name;
        }

        public string FnLastUserCucmGuidString(bool includeTableName = false)
        {
            string name = "LastUserCucmGuidString";
            if (includeTableName)
            {
                name = "CiscoExtensionMobilityLogin." + name;
            }
            return name;
        }

        public string FnLoginDate(bool includeTableName = false)
        {
            string name = "LoginDate";
            if (includeTableName)
            {
                name = "CiscoExtensionMobilityLogin." + name;
            }
            return name;
        }
    }

    [Serializable]
    [TableOrView("CiscoExtensionMobilityLogin")]
    [TableName("CiscoExtensionMobilityLogin")]
    [NPocoMap.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic :IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is the key for both mappings: the reflection PrimaryKey attribute here and the
        /// NPoco PrimaryKey on the class must name the same column.
        /// </summary>
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column("GUID")]
        [NPocoMap.Column("GUID")]
        public System.Guid GUID { get; set; }

        [DtoReflection.Column("SwitchGUID")]
        [NPocoMap.Column("SwitchGUID")]
        public System.Guid SwitchGUID { get; set; }

        /// <summary>
        /// The four phone and CUCM GUIDs are non-nullable, so a new DTOBasic that never sets them
        /// holds Guid.Empty, not null.
        /// </summary>
        [DtoReflection.Column("PhysicalSetCiscoPhoneGuid")]
        [NPocoMap.Column("PhysicalSetCiscoPhoneGuid")]
        public System.Guid PhysicalSetCiscoPhoneGuid { get; set; }

        [DtoReflection.Column("ProfileCiscoPhoneGuid")]
        [NPocoMap.Column("ProfileCiscoPhoneGuid")]
        public System.Guid ProfileCiscoPhoneGuid { get; set; }

        [DtoReflection.Column("ProfileCucmGuid")]
        [NPocoMap.Column("ProfileCucmGuid")]
        public System.Guid ProfileCucmGuid { get; set; }

        [DtoReflection.Column("PhysicalSetCucmGuid")]
        [NPocoMap.Column("PhysicalSetCucmGuid")]
        public System.Guid PhysicalSetCucmGuid { get; set; }

        /// <summary>
        /// The owner GUIDs are nullable, so either user slot can be empty; null here is distinct
        /// from Guid.Empty.
        /// </summary>
        [DtoReflection.Column("CurrentUserOwnerGuid")]
        [NPocoMap.Column("CurrentUserOwnerGuid")]
        public System.Guid? CurrentUserOwnerGuid { get; set; }

        [DtoReflection.Column("LastUserOwnerGuid")]
        [NPocoMap.Column("LastUserOwnerGuid")]
        public System.Guid? LastUserOwnerGuid { get; set; }

        /// <summary>
        /// These CUCM identifiers are stored as strings, not Guid, so comparisons are exact text
        /// matches and differences in letter case or braces make two values unequal.
        /// </summary>
        [DtoReflection.Column("CurrentUserCucmGuidString")]
        [NPocoMap.Column("CurrentUserCucmGuidString")]
        public string CurrentUserCucmGuidString { get; set; }

        [DtoReflection.Column("LastUserCucmGuidString")]
        [NPocoMap.Column("LastUserCucmGuidString")]
        public string LastUserCucmGuidString { get; set; }

        /// <summary>
        /// Nullable DateTime; null means no login date is stored.
        /// </summary>
        [DtoReflection.Column("LoginDate")]
        [NPocoMap.Column("LoginDate")]
        public System.DateTime? LoginDate { get; set; }

        /// <summary>
        /// Shallow clone; every field is a value type, a nullable value type or a string, so
        /// property edits on the copy never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Checks all eleven fields in declaration order and returns false on the first difference.
        /// Both arguments must be non-null. Nullable GUIDs and LoginDate use lifted equality, so
        /// null matches only null. DateTime equality compares ticks and ignores Kind, so the same
        /// clock value marked Utc and Local counts as equal. The CUCM strings compare ordinally and
        /// case-sensitively.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.PhysicalSetCiscoPhoneGuid != second.PhysicalSetCiscoPhoneGuid) return false;
            if (first.ProfileCiscoPhoneGuid != second.ProfileCiscoPhoneGuid) return false;
            if (first.ProfileCucmGuid != second.ProfileCucmGuid) return false;
            if (first.PhysicalSetCucmGuid != second.PhysicalSetCucmGuid) return false;
            if (first.CurrentUserOwnerGuid != second.CurrentUserOwnerGuid) return false;
            if (first.LastUserOwnerGuid != second.LastUserOwnerGuid) return false;
            if (first.CurrentUserCucmGuidString != second.CurrentUserCucmGuidString) return false;
            if (first.LastUserCucmGuidString != second.LastUserCucmGuidString) return false;
            if (first.LoginDate != second.LoginDate) return false;

            return true;
        }
    }

    public class Query : DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper typed to this DTOBasic and SchemaName on each call; Query itself
        /// adds nothing beyond its base class.
        /// </summary>
        public static DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
