/*
 * Maps a SetTemplateButtonFeature row to DTOBasic, with a shallow Copy, a field-by-field IsMatch
 * in Compare, and a Query type whose GetHelper pairs the row with SchemaName. The project's
 * attributes and NPoco's both describe the same table and columns, so edits must keep them in step
 * with each other and with SchemaDef.
 */
namespace Unique.DTO.Table.SetTemplateButtonFeature {
    using System;
    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Utilities;
    using System.Collections.Generic;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.CoreBase.DTO;
    
    
    /// <summary>
    /// NPoco's key is the three columns FeatureGUID, SetTemplateGUID and SetTypeVirtualButtonGUID,
    /// which match the three properties marked with the project's PrimaryKey. GUID is not part of
    /// that key, even though the class implements GUIDField.
    /// </summary>
    [Serializable()]
    [TableOrView("SetTemplateButtonFeature")]
    [Unique.Lib.NPoco.TableName("SetTemplateButtonFeature")]
    [Unique.Lib.NPoco.PrimaryKey("FeatureGUID,SetTemplateGUID,SetTypeVirtualButtonGUID")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField {
        
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        
        [PrimaryKey()]
        [Column("SetTemplateGUID")]
        [Unique.Lib.NPoco.Column("SetTemplateGUID")]
        public System.Guid SetTemplateGUID { get; set; }
        
        [PrimaryKey()]
        [Column("SetTypeVirtualButtonGUID")]
        [Unique.Lib.NPoco.Column("SetTypeVirtualButtonGUID")]
        public System.Guid SetTypeVirtualButtonGUID { get; set; }
        
        [PrimaryKey()]
        [Column("FeatureGUID")]
        [Unique.Lib.NPoco.Column("FeatureGUID")]
        public System.Guid FeatureGUID { get; set; }
        
        /// <summary>
        /// Null stays distinct from zero here, and IsMatch handles the two the same way.
        /// </summary>
        [Column("Instance_Number")]
        [Unique.Lib.NPoco.Column("Instance_Number")]
        public Nullable<short> InstanceNumber { get; set; }
        
        [Column("Activator")]
        [Unique.Lib.NPoco.Column("Activator")]
        public bool Activator { get; set; }
        
        [Column("Indicator")]
        [Unique.Lib.NPoco.Column("Indicator")]
        public bool Indicator { get; set; }
        
        /// <summary>
        /// Every property is a value type, so editing the memberwise clone leaves the original
        /// untouched.
        /// </summary>
        public DTOBasic Copy() {
            return ((DTOBasic)(this.MemberwiseClone()));
        }
    }
    
    public class Compare {
        /// <summary>
        /// Checks the key Guids first and returns false at the first differing property. Both
        /// arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if ((first.GUID != second.GUID)) {
                return false;
            }
            if ((first.SetTemplateGUID != second.SetTemplateGUID)) {
                return false;
            }
            if ((first.SetTypeVirtualButtonGUID != second.SetTypeVirtualButtonGUID)) {
                return false;
            }
            if ((first.FeatureGUID != second.FeatureGUID)) {
                return false;
            }
            // Two rows differ when exactly one InstanceNumber is null, or when both hold values
            // that differ. For example, null and null match, null and 3 differ, and 3 and 3 match.
            if ((((first.InstanceNumber == null) 
                        && (second.InstanceNumber != null)) 
                        || ((first.InstanceNumber != null) 
                        && ((second.InstanceNumber == null) 
                        || (first.InstanceNumber.GetValueOrDefault() != second.InstanceNumber.GetValueOrDefault()))))) {
                return false;
            }
            if ((first.Activator != second.Activator)) {
                return false;
            }
            if ((first.Indicator != second.Indicator)) {
                return false;
            }
            return true;
        }
    }
    
    public class Query : CommonTableQuery<DTOBasic> {
        
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
