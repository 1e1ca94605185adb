/*
 * Maps one row of the SetTemplateBtnFeatureDecision table to DTOBasic, with a shallow Copy, a
 * field-by-field IsMatch in Compare, and a Query type whose GetHelper pairs the row type with
 * SchemaName. Two sets of mapping attributes, the project's own and NPoco's, name the same table,
 * key and columns, so a change to any of them must be made in both sets and in SchemaDef.
 */
namespace Unique.DTO.Table.SetTemplateBtnFeatureDecision {
    using System;
    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Utilities;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.CoreBase.DTO;
    
    
    /// <summary>
    /// ExplicitColumns makes NPoco map only properties that carry its Column attribute, so a new
    /// property without one is neither read nor written by NPoco.
    /// </summary>
    [Serializable()]
    [TableOrView("SetTemplateBtnFeatureDecision")]
    [Unique.Lib.NPoco.TableName("SetTemplateBtnFeatureDecision")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField {
        
        [PrimaryKey()]
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        
        [Column("SetTemplateBtnFeatureGUID")]
        [Unique.Lib.NPoco.Column("SetTemplateBtnFeatureGUID")]
        public System.Guid SetTemplateBtnFeatureGUID { get; set; }
        
        [Column("DecisionFieldName")]
        [Unique.Lib.NPoco.Column("DecisionFieldName")]
        public string DecisionFieldName { get; set; }
        
        [Column("DecisionValueSelected")]
        [Unique.Lib.NPoco.Column("DecisionValueSelected")]
        public string DecisionValueSelected { get; set; }
        
        /// <summary>
        /// With only Guid and string properties, the memberwise clone can be edited without
        /// affecting the original.
        /// </summary>
        public DTOBasic Copy() {
            return ((DTOBasic)(this.MemberwiseClone()));
        }
    }
    
    public class Compare {
        /// <summary>
        /// Stops at the first differing property. Strings compare by value and by case, so null and
        /// an empty string do not match. Neither argument may be null, because their properties are
        /// read directly.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if ((first.GUID != second.GUID)) {
                return false;
            }
            if ((first.SetTemplateBtnFeatureGUID != second.SetTemplateBtnFeatureGUID)) {
                return false;
            }
            if ((first.DecisionFieldName != second.DecisionFieldName)) {
                return false;
            }
            if ((first.DecisionValueSelected != second.DecisionValueSelected)) {
                return false;
            }
            return true;
        }
    }
    
    public class Query : CommonTableQuery<DTOBasic> {
        
        /// <summary>
        /// Builds a new helper on each call, typed by this row and its SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
