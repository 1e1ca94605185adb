/*
 * Maps a SetButtonTempFeatureAdds row whose primary key is the pair SetButtonGUID and
 * SwitchFeatureCodeGUID. Both are marked in the reflection set and listed together in the
 * Unique.Lib.NPoco PrimaryKey string.
 */
using System;

namespace Unique.DTO.Table.SetButtonTempFeatureAdds {
 
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SetButtonTempFeatureAdds")]
    [Unique.Lib.NPoco.TableName("SetButtonTempFeatureAdds")]
    [Unique.Lib.NPoco.PrimaryKey("SetButtonGUID,SwitchFeatureCodeGUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic: Unique.CoreBase.DTO.IDTOBase {
        
        /// <summary>
        /// SetMainGUID is an ordinary column that sits outside the composite key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SetMainGUID")]
        [Unique.Lib.NPoco.Column("SetMainGUID")]
        public Guid SetMainGUID { get; set; }
    
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("SetButtonGUID")]
        [Unique.Lib.NPoco.Column("SetButtonGUID")]
        public Guid SetButtonGUID { get; set; }
    
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("SwitchFeatureCodeGUID")]
        [Unique.Lib.NPoco.Column("SwitchFeatureCodeGUID")]
        public Guid SwitchFeatureCodeGUID { get; set; }

        /// <summary>
        /// Shallow copy. Every field is a Guid, so the clone shares nothing with the original.
        /// </summary>
        public DTOBasic Copy() => (DTOBasic) MemberwiseClone();
    }
}
