/*
 * Maps a SetTypeBySwitchType row to DTOBasic, with a shallow Copy, a field-by-field IsMatch and a
 * Query type whose GetHelper pairs the row with SchemaName. The project's attributes and NPoco's
 * both name the same table, the single GUID key and each column, so they must change together and
 * in step with SchemaDef.
 */
namespace Unique.DTO.Table.SetTypeBySwitchType {
    using System;
    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Utilities;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.CoreBase.DTO;
    
    
    [Serializable()]
    [TableOrView("SetTypeBySwitchType")]
    [Unique.Lib.NPoco.TableName("SetTypeBySwitchType")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField {
        
        [PrimaryKey()]
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        
        [Column("SetTypeGUID")]
        [Unique.Lib.NPoco.Column("SetTypeGUID")]
        public System.Guid SetTypeGUID { get; set; }
        
        /// <summary>
        /// Stored in a byte, so it can only hold values from 0 to 255.
        /// </summary>
        [Column("SwitchType")]
        [Unique.Lib.NPoco.Column("SwitchType")]
        public byte SwitchType { get; set; }
        
        [Column("Set_Protocol")]
        [Unique.Lib.NPoco.Column("Set_Protocol")]
        public string SetProtocol { get; set; }
        
        [Column("Set_Version")]
        [Unique.Lib.NPoco.Column("Set_Version")]
        public string SetVersion { get; set; }
        
        /// <summary>
        /// Nullable, so a row may carry no expansion module; ExpansionModuleCount is a plain int
        /// and has no such null state.
        /// </summary>
        [Column("ExpansionModuleGUID")]
        [Unique.Lib.NPoco.Column("ExpansionModuleGUID")]
        public Nullable<System.Guid> ExpansionModuleGUID { get; set; }
        
        [Column("Expansion_Module_Count")]
        [Unique.Lib.NPoco.Column("Expansion_Module_Count")]
        public int ExpansionModuleCount { get; set; }
        
        /// <summary>
        /// The properties are value types, nullable Guids or strings, so the memberwise clone can
        /// be edited without affecting the original.
        /// </summary>
        public DTOBasic Copy() {
            return ((DTOBasic)(this.MemberwiseClone()));
        }
    }
    
    public class Compare {
        /// <summary>
        /// Returns false at the first differing property. Both arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if ((first.GUID != second.GUID)) {
                return false;
            }
            if ((first.SetTypeGUID != second.SetTypeGUID)) {
                return false;
            }
            if ((first.SwitchType != second.SwitchType)) {
                return false;
            }
            // String properties compare by value and by case, so a Set_Protocol of null and one of
            // empty string count as different.
            if ((first.SetProtocol != second.SetProtocol)) {
                return false;
            }
            if ((first.SetVersion != second.SetVersion)) {
                return false;
            }
            // The lifted != treats two null ExpansionModuleGUIDs as equal, and a null against any
            // Guid as different.
            if ((first.ExpansionModuleGUID != second.ExpansionModuleGUID)) {
                return false;
            }
            if ((first.ExpansionModuleCount != second.ExpansionModuleCount)) {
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
