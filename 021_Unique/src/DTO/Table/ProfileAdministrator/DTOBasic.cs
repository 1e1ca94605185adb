/*
 * Maps one ProfileAdministrator row, a pair of profile GUIDs, through NPoco-style attributes; the
 * two columns together form the primary key. Compare.IsMatch treats two records as equal when both
 * GUIDs agree. Copy makes a shallow clone, which is enough here because both members are Guid
 * values.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.ProfileAdministrator
{
    /// <summary>
    /// This class encapsulates one row in the "ProfileAdministrator" table.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("ProfileAdministrator")]
    [TableName    ("ProfileAdministrator")]
    [PrimaryKey   ("AdministratorProfileGUID,ProfileGUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        #region View column list

        /// <summary>
        /// Both properties carry PrimaryKey and match the two names in the class-level PrimaryKey
        /// string, so a change to one must be made in the other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("AdministratorProfileGUID")]
        [Column("AdministratorProfileGUID")]
        public Guid AdministratorProfileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
        [Column("ProfileGUID")]
        public Guid ProfileGUID { get; set; }

        #endregion

        #region Extended column list & definitions

        #endregion

        #region Methods

        /// <summary>
        /// Make a duplication to this record
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }

        #endregion
    }
}
