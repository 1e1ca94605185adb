/*
 * Maps the TollTicketDetail table. Its rows hold calling and called numbers and parties, the
 * called party's location, a connection timestamp in two columns (one of them named as UTC), and
 * two further GUID columns. SchemaDef and SchemaName give the table and column names, and
 * SchemaName can prefix them with the table name for joined queries. DTOBasic is the NPoco-mapped
 * row keyed by GUID, Compare reports whether two rows hold the same values, and Query hands out a
 * generic helper typed to this row and name set.
 */
using System;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.TollTicketDetail
{
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    
    public class SchemaDef
    {
        public const string TableOrViewName = "TollTicketDetail";

        public const string FdGUID = "GUID";
        public const string FdTTMainGUID = "TTMainGUID";
        public const string FdFromNumber = "From_Number";
        public const string FdCalledNumber = "Called_Number";
        public const string FdCallingParty = "Calling_Party";
        public const string FdCalledParty = "Called_Party";
        public const string FdCalledPartyLocation = "Called_Party_Location";
        public const string FdConnectionMadeTimeStamp = "Connection_Made_TimeStamp";
        public const string FdUTCConnectionMadeTimeStamp = "UTC_Connection_Made_TimeStamp";
        public const string FdCallRecordGUID = "CallRecordGUID";

    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "TollTicketDetail";
        }
        // Def for Column
        public string FnGUID(bool includeTableName = false)
        {
            string out_field = "GUID";
            if (includeTableName) { out_field = "TollTicketDetail" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnTTMainGUID(bool includeTableName = false)
        {
            string out_field = "TTMainGUID";
            if (includeTableName) { out_field = "TollTicketDetail" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnFromNumber(bool includeTableName = false)
        {
            string out_field = "From_Number";
            if (includeTableName) { out_field = "TollTicketDetail" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnCalledNumber(bool includeTableName = false)
        {
            string out_field = "Called_Number";
            if (includeTableName) { out_field = "TollTicketDetail" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnCallingParty(bool includeTableName = false)
        {
            string out_field = "Calling_Party";
            if (includeTableName) { out_field = "TollTicketDetail" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnCalledParty(bool includeTableName = false)
        {
            string out_field = "Called_Party";
            if (includeTableName) { out_field = "TollTicketDetail" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnCalledPartyLocation(bool includeTableName = false)
        {
            string out_field = "Called_Party_Location";
            if (includeTableName) { out_field = "TollTicketDetail" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnConnectionMadeTimeStamp(bool includeTableName = false)
        {
            string out_field = "Connection_Made_TimeStamp";
            if (includeTableName) { out_field = "TollTicketDetail" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnUTCConnectionMadeTimeStamp(bool includeTableName = false)
        {
            // FnUTCConnectionMadeTimeStamp(true) returns
            // "TollTicketDetail.UTC_Connection_Made_TimeStamp", and without the flag it returns
            // the bare column name.
            string out_field = "UTC_Connection_Made_TimeStamp";
            if (includeTableName) { out_field = "TollTicketDetail" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnCallRecordGUID(bool includeTableName = false)
        {
            string out_field = "CallRecordGUID";
            if (includeTableName) { out_field = "TollTicketDetail" + "." + out_field; };
            return out_field;
        }

    }

    /// <summary>
    /// GUID is the single key column for both NPoco and the reflection attributes. ExplicitColumns
    /// leaves any property without a Column attribute unmapped.
    /// </summary>
    [Serializable()]
    [TableOrViewAttribute("TollTicketDetail")]
    [TableName("TollTicketDetail")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic
        : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute()]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// TTMainGUID is a non-nullable Guid, so a row always carries a value, Guid.Empty if it was
        /// never set. CallRecordGUID, further down, is nullable and may be absent.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("TTMainGUID")]
        [Unique.Lib.NPoco.Column("TTMainGUID")]
        public System.Guid TTMainGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("From_Number")]
        [Unique.Lib.NPoco.Column("From_Number")]
        public string FromNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Called_Number")]
        [Unique.Lib.NPoco.Column("Called_Number")]
        public string CalledNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Calling_Party")]
        [Unique.Lib.NPoco.Column("Calling_Party")]
        public string CallingParty { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Called_Party")]
        [Unique.Lib.NPoco.Column("Called_Party")]
        public string CalledParty { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Called_Party_Location")]
        [Unique.Lib.NPoco.Column("Called_Party_Location")]
        public string CalledPartyLocation { get; set; }

        /// <summary>
        /// Both timestamps are nullable, so a missing value reads as null rather than
        /// DateTime.MinValue. They are separate columns, and nothing here converts one into the
        /// other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Connection_Made_TimeStamp")]
        [Unique.Lib.NPoco.Column("Connection_Made_TimeStamp")]
        public DateTime? ConnectionMadeTimeStamp { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("UTC_Connection_Made_TimeStamp")]
        [Unique.Lib.NPoco.Column("UTC_Connection_Made_TimeStamp")]
        public DateTime? UTCConnectionMadeTimeStamp { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CallRecordGUID")]
        [Unique.Lib.NPoco.Column("CallRecordGUID")]
        public System.Guid? CallRecordGUID { get; set; }

        /// <summary>
        /// Clone an instance.
        /// </summary>
        public DTOBasic Copy()
        {
            // This is a shallow copy. DateTime? and Guid? are value types and the strings are
            // immutable, so the copy shares nothing mutable with the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    
    
    public class Compare
    {
        /// <summary>
        /// Compares ten columns in order and returns false at the first difference. Strings are
        /// compared by ordinal value, so case counts. Passing null for either row throws on the
        /// first property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;

            if (first.TTMainGUID != second.TTMainGUID)
                return false;

            if (first.FromNumber != second.FromNumber)
                return false;

            if (first.CalledNumber != second.CalledNumber)
                return false;

            if (first.CallingParty != second.CallingParty)
                return false;

            if (first.CalledParty != second.CalledParty)
                return false;

            if (first.CalledPartyLocation != second.CalledPartyLocation)
                return false;

            // The nullable comparison is lifted, so two nulls match and null against a value does
            // not. DateTime equality compares ticks only and ignores Kind, so a Local value and a
            // Utc value with the same clock reading count as equal.
            if (first.ConnectionMadeTimeStamp != second.ConnectionMadeTimeStamp)
                return false;

            if (first.UTCConnectionMadeTimeStamp != second.UTCConnectionMadeTimeStamp)
                return false;

            // The Guid? comparison is lifted as well, so a null CallRecordGUID matches only
            // another null.
            if (first.CallRecordGUID != second.CallRecordGUID)
                return false;

            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on every call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
