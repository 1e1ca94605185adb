/*
 * Maps the three-column ConnectivityMinimumPosition view: SchemaDef holds constant names,
 * SchemaName returns them with an optional "ConnectivityMinimumPosition." prefix, and DTOBasic is
 * the row type with matching Column attributes. Query binds CommonQuery to that row type without
 * adding members.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.ConnectivityMinimumPosition
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ConnectivityMinimumPosition";
        public const string FdGUID = "GUID";
        public const string FdFirstTerminalPosition = "FirstTerminalPosition";
        public const string FdFirstPathPosition = "FirstPathPosition";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ConnectivityMinimumPosition";
        }

        /// <summary>
        /// FnGUID(true) returns "ConnectivityMinimumPosition.GUID"; with no argument it returns
        /// "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var name = "GUID";
            if (includeTableName)
                name = "ConnectivityMinimumPosition." + name;
            return name;
        }
        public string FnFirstTerminalPosition(bool includeTableName = false)
        {
            var name = "FirstTerminalPosition";
            if (includeTableName)
                name = "ConnectivityMinimumPosition." + name;
            return name;
        }
        public string FnFirstPathPosition(bool includeTableName = false)
        {
            var name = "FirstPathPosition";
            if (includeTableName)
                name = "ConnectivityMinimumPosition." + name;
            return name;
        }
    }

    [Serializable]
    [TableOrView("ConnectivityMinimumPosition")]
    [TableName("ConnectivityMinimumPosition")]
    [ExplicitColumns]

    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        /// <summary>
        /// Both position columns are Int16?, so they hold -32768 to 32767 or null when a row has no
        /// position.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("FirstTerminalPosition")]
        [Unique.Lib.NPoco.Column("FirstTerminalPosition")]
        public Int16? FirstTerminalPosition { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("FirstPathPosition")]
        [Unique.Lib.NPoco.Column("FirstPathPosition")]
        public Int16? FirstPathPosition { get; set; }

        /// <summary>
        /// Shallow copy; with only value-type properties the copy is fully independent of the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {
    }
}
