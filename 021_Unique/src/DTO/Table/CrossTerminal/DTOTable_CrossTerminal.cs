/*
 * Maps the CrossTerminal table for NPoco and the project's reflection attributes. Each row has a
 * GUID key, two GUID references named for a cross connect and a terminal, and a short Position.
 * SchemaDef names the columns, and SchemaName returns them bare or table-qualified. DTOBasic
 * carries a row, Compare.IsMatch tests the four fields, and Query.GetHelper wraps DTOBasic and
 * SchemaName in a new InstanceTableQuery.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using System;
using SD = Unique.DTO.Table.CrossTerminal.SchemaDef;

namespace Unique.DTO.Table.CrossTerminal
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CrossTerminal";
        public const string FdGUID = "GUID";
        public const string FdCrossConnectGUID = "CrossConnectGUID";
        public const string FdTerminalGUID = "TerminalGUID";
        public const string FdPosition = "Position";
    }

    /// <summary>
    /// With includeTableName true, FnTerminalGUID returns "CrossTerminal.TerminalGUID"; otherwise
    /// it returns just "TerminalGUID".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SD.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnCrossConnectGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdCrossConnectGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnTerminalGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdTerminalGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnPosition(bool includeTableName = false)
        {
            string returnValue = SD.FdPosition;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }
    }

    /// <summary>
    /// The key is GUID in both the NPoco and the reflection attributes; CrossConnectGUID and
    /// TerminalGUID are plain columns with no uniqueness declared here.
    /// </summary>
    [Serializable()]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns()]

    public class DTOBasic : IDTOBase
        , GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID
        {
            get;
            set;
        }

        /// <summary>
        /// Required GUID; an unset value is Guid.Empty rather than NULL.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCrossConnectGUID)]
        [Column(SchemaDef.FdCrossConnectGUID)]
        public Guid CrossConnectGUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTerminalGUID)]
        [Column(SchemaDef.FdTerminalGUID)]
        public Guid TerminalGUID
        {
            get;
            set;
        }

        /// <summary>
        /// Typed short, range -32768 to 32767; an unset value is 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPosition)]
        [Column(SchemaDef.FdPosition)]
        public short Position
        {
            get;
            set;
        }



        /// <summary>
        /// This method will copy all the member values by value to a new DTO.
        /// NOTE: This method assumes that all value are value type, without any internal referencing.
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Shallow clone; all four properties are value types, so no state is shared with the
            // original.
            DTOBasic returnValue = (DTOBasic)this.MemberwiseClone();
            return returnValue;
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing field, so it reports only whether two rows differ,
        /// not which field differs. Passing null throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.CrossConnectGUID != second.CrossConnectGUID) { return false; }
            if (first.TerminalGUID != second.TerminalGUID) { return false; }
            if (first.Position != second.Position) { return false; }
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// New helper on every call.
        /// </summary>
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            InstanceTableQuery<DTOBasic, SchemaName> e = new InstanceTableQuery<DTOBasic, SchemaName>();
            return e;
        }
    }
}
