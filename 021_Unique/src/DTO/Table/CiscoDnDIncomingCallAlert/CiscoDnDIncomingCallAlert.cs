/*
 * Describes the CiscoDnDIncomingCallAlert table through column-name constants, methods that return
 * those names with an optional table prefix, a row class mapped for NPoco and the project's
 * reflection helpers, a field-by-field equality check and a query entry point. Rows are keyed by
 * GUID and carry a switch GUID plus one text value. Compare.IsMatch reads the DTOBasic fields
 * directly, so a new column has to be added to SchemaDef, SchemaName, DTOBasic and IsMatch
 * together to keep them in step.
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

namespace Unique.DTO.Table.CiscoDnDIncomingCallAlert
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CiscoDnDIncomingCallAlert";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDNDIncomingCallAlert = "DND_Incoming_Call_Alert";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "CiscoDnDIncomingCallAlert";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "CiscoDnDIncomingCallAlert." + name;
            }
            return name;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string name = "SwitchGUID";
            if (includeTableName)
            {
                name = "CiscoDnDIncomingCallAlert." + name;
            }
            return name;
        }

        public string FnDNDIncomingCallAlert(bool includeTableName = false)
        {
            string name = "DND_Incoming_Call_Alert";
            if (includeTableName)
            {
                name = "CiscoDnDIncomingCallAlert." + name;
            }
            return name;
        }
    }

    /// <summary>
    /// ExplicitColumns makes NPoco map only properties that carry its Column attribute; a property
    /// without one is neither read nor written by NPoco.
    /// </summary>
    [Serializable]
    [TableOrView("CiscoDnDIncomingCallAlert")]
    [TableName("CiscoDnDIncomingCallAlert")]
    [NPocoMap.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic :IDTOBase, GUIDField
    {
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column("GUID")]
        [NPocoMap.Column("GUID")]
        public System.Guid GUID { get; set; }

        [DtoReflection.Column("SwitchGUID")]
        [NPocoMap.Column("SwitchGUID")]
        public System.Guid SwitchGUID { get; set; }

        [DtoReflection.Column("DND_Incoming_Call_Alert")]
        [NPocoMap.Column("DND_Incoming_Call_Alert")]
        public string DNDIncomingCallAlert { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing field. Both arguments must be non-null. The string
        /// comparison is ordinal and case-sensitive, so "On" and "on" differ, while two null
        /// strings match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.DNDIncomingCallAlert != second.DNDIncomingCallAlert) return false;

            return true;
        }
    }

    public class Query : DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call builds a new helper typed to this row class and to SchemaName.
        /// </summary>
        public static DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
