/*
 * Defines the CiscoDnDOption table in the same shape as the other table files: name constants,
 * prefix-aware name methods, a GUID-keyed row class, an equality check and a query entry point.
 * Each row pairs a switch GUID with a DND_Option text value. Column strings are repeated across
 * SchemaDef, SchemaName and the attributes, so they must change together.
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

namespace Unique.DTO.Table.CiscoDnDOption
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CiscoDnDOption";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdDNDOption = "DND_Option";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "CiscoDnDOption";
        }

        /// <summary>
        /// With includeTableName true the result is qualified, e.g. "CiscoDnDOption.GUID", which
        /// keeps the name unambiguous when a query joins tables that share a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "CiscoDnDOption." + name;
            }
            return name;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string name = "SwitchGUID";
            if (includeTableName)
            {
                name = "CiscoDnDOption." + name;
            }
            return name;
        }

        public string FnDNDOption(bool includeTableName = false)
        {
            string name = "DND_Option";
            if (includeTableName)
            {
                name = "CiscoDnDOption." + name;
            }
            return name;
        }
    }

    [Serializable]
    [TableOrView("CiscoDnDOption")]
    [TableName("CiscoDnDOption")]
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

        [DtoReflection.Column("DND_Option")]
        [NPocoMap.Column("DND_Option")]
        public string DNDOption { get; set; }

        /// <summary>
        /// Returns a shallow clone; all three fields are Guids or a string, so the copy can be
        /// edited without touching this instance.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Compares GUID, SwitchGUID and DNDOption in that order and stops at the first difference;
        /// the key is included, so two rows with equal data but different GUIDs do not match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.DNDOption != second.DNDOption) return false;

            return true;
        }
    }

    public class Query : DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
