/*
 * Maps the CrossPath table for NPoco and the project's reflection attributes. A row has a GUID
 * key, four required GUID columns, three nullable GUID columns and a short Position. SchemaDef
 * holds the table and column names, SchemaName returns them bare or table-qualified, and DTOBasic
 * binds each property to its column. Compare.IsMatch checks all nine fields, Copy clones a row,
 * and Query.GetHelper builds an InstanceTableQuery keyed to DTOBasic and SchemaName.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using System;
using SD = Unique.DTO.Table.CrossPath.SchemaDef;

namespace Unique.DTO.Table.CrossPath
{
    /// <summary>
    /// MultipleGUID and InMultipleGUID are separate columns: the first is required and the second
    /// nullable, as the DTOBasic property types show.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "CrossPath";
        public const string FdGUID = "GUID";
        public const string FdCrossConnectGUID = "CrossConnectGUID";
        public const string FdCrossTerminalGUID = "CrossTerminalGUID";
        public const string FdConnectionPathGUID = "ConnectionPathGUID";
        public const string FdMultipleGUID = "MultipleGUID";
        public const string FdInMultipleGUID = "InMultipleGUID";
        public const string FdPosition = "Position";
        public const string FdMultiChannelGUID = "MultiChannelGUID";
        public const string FdPathUsageGUID = "PathUsageGUID";
    }

    /// <summary>
    /// Each Fn method follows one pattern: it returns the bare name by default, or the table name,
    /// a dot and the column name when includeTableName is true. For example, FnPosition(true)
    /// returns "CrossPath.Position". Position also exists in CrossTerminal, so the qualified form
    /// keeps the two apart in one statement.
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

        public string FnCrossTerminalGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdCrossTerminalGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnConnectionPathGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdConnectionPathGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnMultipleGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdMultipleGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnInMultipleGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdInMultipleGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnPosition(bool includeTableName = false)
        {
            string returnValue = SD.FdPosition;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnMultiChannelGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdMultiChannelGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnPathUsageGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdPathUsageGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }
    }

    /// <summary>
    /// ExplicitColumns makes NPoco map only properties marked with its Column attribute, so each
    /// property carries both that and the reflection Column attribute. A new column needs both
    /// attributes, plus a SchemaDef constant and a SchemaName method.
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

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCrossConnectGUID)]
        [Column(SchemaDef.FdCrossConnectGUID)]
        public Guid CrossConnectGUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCrossTerminalGUID)]
        [Column(SchemaDef.FdCrossTerminalGUID)]
        public Guid CrossTerminalGUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConnectionPathGUID)]
        [Column(SchemaDef.FdConnectionPathGUID)]
        public Guid ConnectionPathGUID
        {
            get;
            set;
        }

        /// <summary>
        /// Non-nullable: a row whose MultipleGUID was never set holds Guid.Empty, which is written
        /// as a real value rather than NULL.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMultipleGUID)]
        [Column(SchemaDef.FdMultipleGUID)]
        public Guid MultipleGUID
        {
            get;
            set;
        }

        /// <summary>
        /// Nullable: a database NULL reads back as null, and IsMatch treats two nulls as equal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdInMultipleGUID)]
        [Column(SchemaDef.FdInMultipleGUID)]
        public Guid? InMultipleGUID
        {
            get;
            set;
        }

        /// <summary>
        /// Typed short, so values run from -32768 to 32767; assigning an int needs an explicit
        /// cast.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPosition)]
        [Column(SchemaDef.FdPosition)]
        public short Position
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMultiChannelGUID)]
        [Column(SchemaDef.FdMultiChannelGUID)]
        public Guid? MultiChannelGUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPathUsageGUID)]
        [Column(SchemaDef.FdPathUsageGUID)]
        public Guid? PathUsageGUID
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
            // Shallow clone; every property is a value type or a Nullable of one, so the copy
            // holds independent values.
            DTOBasic returnValue = (DTOBasic)this.MemberwiseClone();
            return returnValue;
        }
    }

    public class Compare
    {
        /// <summary>
        /// Stops at the first unequal field. For the three Guid? fields, null equals null but never
        /// equals a Guid, including Guid.Empty; Position compares numerically. A null argument
        /// throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.CrossConnectGUID != second.CrossConnectGUID) { return false; }
            if (first.CrossTerminalGUID != second.CrossTerminalGUID) { return false; }
            if (first.ConnectionPathGUID != second.ConnectionPathGUID) { return false; }
            if (first.MultipleGUID != second.MultipleGUID) { return false; }
            if (first.InMultipleGUID != second.InMultipleGUID) { return false; }
            if (first.Position != second.Position) { return false; }
            if (first.MultiChannelGUID != second.MultiChannelGUID) { return false; }
            if (first.PathUsageGUID != second.PathUsageGUID) { return false; }
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call allocates a new helper.
        /// </summary>
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            InstanceTableQuery<DTOBasic, SchemaName> e = new InstanceTableQuery<DTOBasic, SchemaName>();
            return e;
        }
    }
}
