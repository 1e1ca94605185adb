/*
 * Maps the TollTicketOpStationPhnNum table, keyed by GUID, with a phone number, a station and an
 * optional CallRecordGUID per row. It provides a shallow Copy, a field-by-field Compare and a
 * Query helper.
 */
using System;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.TollTicketOpStationPhnNum
{
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    
    [Serializable()]
    [TableOrViewAttribute("TollTicketOpStationPhnNum")]
    [TableName("TollTicketOpStationPhnNum")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic
        : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute()]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Phone_Number")]
        [Unique.Lib.NPoco.Column("Phone_Number")]
        public string PhoneNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Station")]
        [Unique.Lib.NPoco.Column("Station")]
        public string Station { get; set; }

        /// <summary>
        /// CallRecordGUID is nullable, so a row need not carry one. PhoneNumber and Station are
        /// plain strings that are stored as text and never parsed.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CallRecordGUID")]
        [Unique.Lib.NPoco.Column("CallRecordGUID")]
        public System.Guid? CallRecordGUID { get; set; }

        /// <summary>
        /// Clone an instance.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    
    
    public class Compare
    {
        /// <summary>
        /// A match needs all four values to be equal. The phone number and station are compared as
        /// exact ordinal strings, so a formatting difference such as an extra space makes two rows
        /// differ. Null CallRecordGUIDs on both sides count as equal.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;

            if (first.PhoneNumber != second.PhoneNumber)
                return false;

            if (first.Station != second.Station)
                return false;

            if (first.CallRecordGUID != second.CallRecordGUID)
                return false;

            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
