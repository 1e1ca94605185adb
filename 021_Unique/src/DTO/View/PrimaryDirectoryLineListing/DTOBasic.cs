/*
 * Represents one PrimaryDirectoryLineListing row with a GUID and a directory number. Through
 * GUIDField it can be handled by code written against that interface, and the dual Column
 * attributes bind both properties to their columns.
 */
namespace Unique.DTO.View.PrimaryDirectoryLineListing {
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Lib.NPoco;


    /// <summary>
    /// PrimaryDirectoryLineListing
    /// </summary>
    [Serializable]
    [TableOrView("PrimaryDirectoryLineListing")]
    [TableName("PrimaryDirectoryLineListing")]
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
        /// Directory Number
        /// </summary>
        [Unique.Lib.NPoco.Column("Directory_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        public string DirectoryNumber {
            // The directory number is held as a string, so an unset value is null; the value is
            // not parsed as a number.
            get;
            set;
        }

        #region 複製
        /// <summary>
        /// 複製
        /// </summary>
        public DTOBasic Copy() {
            // A shallow copy is independent here, because Guid is a value type and strings cannot
            // be changed in place.
            return (DTOBasic) MemberwiseClone();
        }
        #endregion
    }
}
