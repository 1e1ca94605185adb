/*
 * Maps a SetButtonFeatures row keyed by SetButtonFeaturesGUID, with two more Guid columns, a text
 * column and an optional Guid column. Both attribute sets name each column with the same string.
 */
using System;

namespace Unique.DTO.Table.SetButtonFeatures {
 
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SetButtonFeatures")]
    [Unique.Lib.NPoco.TableName("SetButtonFeatures")]
    [Unique.Lib.NPoco.PrimaryKey("SetButtonFeaturesGUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic: Unique.CoreBase.DTO.IDTOBase {
        
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("SetButtonFeaturesGUID")]
        [Unique.Lib.NPoco.Column("SetButtonFeaturesGUID")]
        public Guid SetButtonFeaturesGUID { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("SetButtonGUID")]
        [Unique.Lib.NPoco.Column("SetButtonGUID")]
        public Guid SetButtonGUID { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("SwitchFeatureGUID")]
        [Unique.Lib.NPoco.Column("SwitchFeatureGUID")]
        public Guid SwitchFeatureGUID { get; set; }
    
        /// <summary>
        /// The database column is Switch_Feature_Text, underscored unlike the property.
        /// SchemaDef.FdSwitchFeatureText holds the same spelling.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Switch_Feature_Text")]
        [Unique.Lib.NPoco.Column("Switch_Feature_Text")]
        public string SwitchFeatureText { get; set; }
    
        /// <summary>
        /// Guid? lets this column hold null. It is the only nullable Guid in this row.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchFeatureCodeGUID")]
        [Unique.Lib.NPoco.Column("SwitchFeatureCodeGUID")]
        public Guid? SwitchFeatureCodeGUID { get; set; }

        public DTOBasic Copy() => (DTOBasic) MemberwiseClone();
    }
}
