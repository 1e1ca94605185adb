/*
 * Maps one ProfileNumberPlanAssoc row, holding ProfileGUID and NumberPlanGUID, through NPoco-style
 * attributes, keyed only by its own GUID column. Compare.IsMatch compares all three Guid
 * properties. Copy's shallow clone gives an independent record because every member is a value
 * type.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.ProfileNumberPlanAssoc
{
    /// <summary>
    /// This class encapsulates one row in the "ProfileNumberPlanAssoc" table.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("ProfileNumberPlanAssoc")]
    [TableName    ("ProfileNumberPlanAssoc")]
    [PrimaryKey   ("GUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        #region View column list

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Not part of the key, so nothing in this mapping stops several rows from having the same
        /// ProfileGUID and NumberPlanGUID pair.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
        [Column("ProfileGUID")]
        public Guid ProfileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("NumberPlanGUID")]
        [Column("NumberPlanGUID")]
        public Guid NumberPlanGUID { get; set; }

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
