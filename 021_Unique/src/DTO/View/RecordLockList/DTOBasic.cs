/*
 * Maps one RecordLockList row: a lock GUID, the display or table name it refers to, the user's
 * GUID and names, and open date and time values. Each property is bound through both Column
 * attributes, and GUIDField exposes the row GUID. Copy returns a shallow duplicate.
 */
namespace Unique.DTO.View.RecordLockList {
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Lib.NPoco;


    /// <summary>
    /// RecordLockList
    /// </summary>
    [Serializable]
    [TableOrView("RecordLockList")]
    [TableName("RecordLockList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        /// <summary>
        /// GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID {
            get;
            set;
        }

        /// <summary>
        /// Display or Table Name
        /// </summary>
        [Unique.Lib.NPoco.Column("Display_or_Table_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Display_or_Table_Name")]
        public string DisplayorTableName {
            // The property keeps the lower-case "or" from the column, DisplayorTableName, so
            // search for it with that exact casing.
            get;
            set;
        }

        /// <summary>
        /// User GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("UserGUID")]
        [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
        public System.Guid UserGUID {
            // UserGUID is non-nullable, like GUID, while the name and time columns may be null.
            get;
            set;
        }

        /// <summary>
        /// User Name
        /// </summary>
        [Unique.Lib.NPoco.Column("User_Name")]
        [Unique.Utilities.DTO.Reflection.Column("User_Name")]
        public string UserName {
            // User_Name, First_Name and Last_Name are plain strings, null when the column has no
            // value.
            get;
            set;
        }

        /// <summary>
        /// First Name
        /// </summary>
        [Unique.Lib.NPoco.Column("First_Name")]
        [Unique.Utilities.DTO.Reflection.Column("First_Name")]
        public string FirstName {
            get;
            set;
        }

        /// <summary>
        /// Last Name
        /// </summary>
        [Unique.Lib.NPoco.Column("Last_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
        public string LastName {
            get;
            set;
        }

        /// <summary>
        /// Open Date
        /// </summary>
        [Unique.Lib.NPoco.Column("Open_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Open_Date")]
        public System.DateTime ? OpenDate {
            // OpenDate and OpenTime are separate DateTime? columns. This class does not combine
            // them, so callers needing a single moment must merge them.
            get;
            set;
        }

        /// <summary>
        /// Open Time
        /// </summary>
        [Unique.Lib.NPoco.Column("Open_Time")]
        [Unique.Utilities.DTO.Reflection.Column("Open_Time")]
        public System.DateTime ? OpenTime {
            get;
            set;
        }

        #region 複製
        /// <summary>
        /// 複製
        /// </summary>
        public DTOBasic Copy() {
            // Every member is a Guid, string or DateTime?, so the shallow MemberwiseClone copy
            // cannot be altered through the original.
            return (DTOBasic) MemberwiseClone();
        }
        #endregion
    }
}
