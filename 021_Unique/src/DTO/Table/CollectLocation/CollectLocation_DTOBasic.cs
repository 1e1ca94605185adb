/*
 * Holds one row of the CollectLocation table: a GUID key, a computer name, IPv4 and IPv6 address
 * strings, three required dates, and two optional dates. Compare.IsMatch checks all nine fields in
 * declaration order and stops at the first difference. Copy gives an editable duplicate.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CollectLocation
{
    // Maps to the table [CollectLocation] in the database
    //
    // DTO definition for database table::  CollectLocation
    //
    #region DTOBasic definition

    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("CollectLocation")]
    [TableName("CollectLocation")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Location_Computer_Name")]
        [Unique.Lib.NPoco.Column("Location_Computer_Name")]
        public string LocationComputerName { get; set; }
        /// <summary>
        /// The addresses are stored and compared as plain strings, with no parsing. Two spellings
        /// of the same address count as different.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Location_IP_Address")]
        [Unique.Lib.NPoco.Column("Location_IP_Address")]
        public string LocationIPAddress { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Location_IPv6_Address")]
        [Unique.Lib.NPoco.Column("Location_IPv6_Address")]
        public string LocationIPv6Address { get; set; }
        /// <summary>
        /// This date and the next two are non-nullable, so a new object holds DateTime.MinValue in
        /// each until they are set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Location_Date_Added")]
        [Unique.Lib.NPoco.Column("Location_Date_Added")]
        public System.DateTime LocationDateAdded { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Location_Last_Start_Date")]
        [Unique.Lib.NPoco.Column("Location_Last_Start_Date")]
        public System.DateTime LocationLastStartDate { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Location_Last_Check_In_Date")]
        [Unique.Lib.NPoco.Column("Location_Last_Check_In_Date")]
        public System.DateTime LocationLastCheckInDate { get; set; }
        /// <summary>
        /// This date and Location_Last_End_Date are nullable, so a row may have neither value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Location_Latest_Expected_Check_In_Date")]
        [Unique.Lib.NPoco.Column("Location_Latest_Expected_Check_In_Date")]
        public System.DateTime? LocationLatestExpectedCheckInDate { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Location_Last_End_Date")]
        [Unique.Lib.NPoco.Column("Location_Last_End_Date")]
        public System.DateTime? LocationLastEndDate { get; set; }

        /// <summary>
        /// Shallow copy. Every field is a value type or an immutable string, so the copy is
        /// independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    #endregion

    #region Comparison methods
    public class Compare
    {
        /// <summary>
        /// Both rows must be non-null, or the first field read throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.LocationComputerName != second.LocationComputerName) return false;
            if (first.LocationIPAddress != second.LocationIPAddress) return false;
            if (first.LocationIPv6Address != second.LocationIPv6Address) return false;
            // DateTime equality compares ticks and ignores Kind. A Utc and a Local value with
            // equal ticks match.
            if (first.LocationDateAdded != second.LocationDateAdded) return false;
            if (first.LocationLastStartDate != second.LocationLastStartDate) return false;
            if (first.LocationLastCheckInDate != second.LocationLastCheckInDate) return false;
            // For nullable dates, null matches null, but null against any set date does not match.
            if (first.LocationLatestExpectedCheckInDate != second.LocationLatestExpectedCheckInDate) return false;
            if (first.LocationLastEndDate != second.LocationLastEndDate) return false;
            return true;
        }
    }
    #endregion
}
