/*
 * Maps a SetButtonBFTN row whose primary key is the pair SetButtonGUID and BFTN. Both properties
 * carry the reflection PrimaryKey attribute, and the Unique.Lib.NPoco PrimaryKey lists both
 * columns in one comma-separated string.
 */
using System;

namespace Unique.DTO.Table.SetButtonBFTN {
 
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SetButtonBFTN")]
    [Unique.Lib.NPoco.TableName("SetButtonBFTN")]
    [Unique.Lib.NPoco.PrimaryKey("BFTN,SetButtonGUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic: Unique.CoreBase.DTO.IDTOBase {
        
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("SetButtonGUID")]
        [Unique.Lib.NPoco.Column("SetButtonGUID")]
        public Guid SetButtonGUID { get; set; }
    
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("BFTN")]
        [Unique.Lib.NPoco.Column("BFTN")]
        public string BFTN { get; set; }

        /// <summary>
        /// Shallow copy: the clone refers to the same BFTN string instance as the original.
        /// </summary>
        public DTOBasic Copy() => (DTOBasic) MemberwiseClone();
    }
}
