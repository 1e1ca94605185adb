/*
 * Maps one ProfileMenuAssoc row through NPoco-style attributes, with ProfileGUID, SystemID and
 * MenuKey as the primary key. GUID is mapped and exposed through GUIDField but is not a key
 * column. Compare.IsMatch compares all six properties, GUID included.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.ProfileMenuAssoc
{
    /// <summary>
    /// This class encapsulates one row in the "ProfileMenuAssoc" table.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("ProfileMenuAssoc")]
    [TableName    ("ProfileMenuAssoc")]
    [PrimaryKey   ("MenuKey,ProfileGUID,SystemID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        #region View column list

        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
        [Column("ProfileGUID")]
        public Guid ProfileGUID { get; set; }

        /// <summary>
        /// An int in the composite key. As a value type it defaults to 0 on a new instance, so a
        /// record built without setting it is keyed on SystemID 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("SystemID")]
        [Column("SystemID")]
        public int SystemID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("MenuKey")]
        [Column("MenuKey")]
        public string MenuKey { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Enabled")]
        [Column("Enabled")]
        public bool Enabled { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Visible")]
        [Column("Visible")]
        public bool Visible { get; set; }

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
