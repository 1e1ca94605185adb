/*
 * Describes the CiscoDoNotDisturbGroup table, whose rows hold a Cisco phone GUID, a nullable
 * do-not-disturb flag and nullable GUIDs for a DND option and an incoming call alert. Three of its
 * columns are nullable, so a row can leave the flag or either reference unset. SchemaDef,
 * SchemaName and the DTOBasic attributes repeat the same column strings, and Compare.IsMatch
 * checks every mapped field, so adding a column touches all four.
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

namespace Unique.DTO.Table.CiscoDoNotDisturbGroup
{
    /// <summary>
    /// Nullable and required columns are listed alike; which names allow NULL is shown only by the
    /// property types in DTOBasic.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "CiscoDoNotDisturbGroup";
        public const string FdGUID = "GUID";
        public const string FdCiscoPhoneGuid = "CiscoPhoneGuid";
        public const string FdDoNotDisturb = "Do_Not_Disturb";
        public const string FdDndOptionGuid = "DndOptionGuid";
        public const string FdDndIncomingCallAlertGuid = "DndIncomingCallAlertGuid";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "CiscoDoNotDisturbGroup";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "CiscoDoNotDisturbGroup." + name;
            }
            return name;
        }

        public string FnCiscoPhoneGuid(bool includeTableName = false)
        {
            string name = "CiscoPhoneGuid";
            if (includeTableName)
            {
                name = "CiscoDoNotDisturbGroup." + name;
            }
            return name;
        }

        public string FnDoNotDisturb(bool includeTableName = false)
        {
            string name = "Do_Not_Disturb";
            if (includeTableName)
            {
                name = "CiscoDoNotDisturbGroup." + name;
            }
            return name;
        }

        public string FnDndOptionGuid(bool includeTableName = false)
        {
            string name = "DndOptionGuid";
            if (includeTableName)
            {
                name = "CiscoDoNotDisturbGroup." + name;
            }
            return name;
        }

        public string FnDndIncomingCallAlertGuid(bool includeTableName = false)
        {
            string name = "DndIncomingCallAlertGuid";
            if (includeTableName)
            {
                name = "CiscoDoNotDisturbGroup." + name;
            }
            return name;
        }
    }

    [Serializable]
    [TableOrView("CiscoDoNotDisturbGroup")]
    [TableName("CiscoDoNotDisturbGroup")]
    [NPocoMap.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic :IDTOBase, GUIDField
    {
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column("GUID")]
        [NPocoMap.Column("GUID")]
        public System.Guid GUID { get; set; }

        [DtoReflection.Column("CiscoPhoneGuid")]
        [NPocoMap.Column("CiscoPhoneGuid")]
        public System.Guid CiscoPhoneGuid { get; set; }

        /// <summary>
        /// bool? allows three states: true, false, and null for an unset value.
        /// </summary>
        [DtoReflection.Column("Do_Not_Disturb")]
        [NPocoMap.Column("Do_Not_Disturb")]
        public bool? DoNotDisturb { get; set; }

        /// <summary>
        /// Null when no DND option is set; the option and alert GUIDs are nullable while
        /// CiscoPhoneGuid is not, so a new row holds Guid.Empty there.
        /// </summary>
        [DtoReflection.Column("DndOptionGuid")]
        [NPocoMap.Column("DndOptionGuid")]
        public System.Guid? DndOptionGuid { get; set; }

        [DtoReflection.Column("DndIncomingCallAlertGuid")]
        [NPocoMap.Column("DndIncomingCallAlertGuid")]
        public System.Guid? DndIncomingCallAlertGuid { get; set; }

        /// <summary>
        /// Shallow clone; the nullable fields are value types, so the copy keeps its own values.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Nullable values use lifted equality: null equals null, and null never equals a value, so
        /// a row with DoNotDisturb null does not match one with false. Both arguments must be
        /// non-null. The check stops at the first differing field.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.CiscoPhoneGuid != second.CiscoPhoneGuid) return false;
            if (first.DoNotDisturb != second.DoNotDisturb) return false;
            if (first.DndOptionGuid != second.DndOptionGuid) return false;
            if (first.DndIncomingCallAlertGuid != second.DndIncomingCallAlertGuid) return false;

            return true;
        }
    }

    public class Query : DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a fresh helper per call, typed to this DTOBasic and SchemaName.
        /// </summary>
        public static DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
