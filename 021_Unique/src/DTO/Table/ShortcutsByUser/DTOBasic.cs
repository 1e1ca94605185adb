/*
 * Maps a ShortcutsByUser row, keyed by GUID, to DTOBasic, with a shallow Copy, a field-by-field
 * IsMatch and a Query type whose GetHelper pairs the row with SchemaName. The project's attributes
 * and NPoco's name the same table and columns and must change together.
 */
namespace Unique.DTO.Table.ShortcutsByUser {
    using System;
    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Utilities;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.CoreBase.DTO;
    
    
    [Serializable()]
    [TableOrView("ShortcutsByUser")]
    [Unique.Lib.NPoco.TableName("ShortcutsByUser")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField {
        
        [PrimaryKey()]
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        
        [Column("UserGUID")]
        [Unique.Lib.NPoco.Column("UserGUID")]
        public System.Guid UserGUID { get; set; }
        
        [Column("ShortcutHash")]
        [Unique.Lib.NPoco.Column("ShortcutHash")]
        public string ShortcutHash { get; set; }
        
        /// <summary>
        /// The row is made of two Guids and one string, so the memberwise clone can be edited
        /// without affecting the original.
        /// </summary>
        public DTOBasic Copy() {
            return ((DTOBasic)(this.MemberwiseClone()));
        }
    }
    
    public class Compare {
        /// <summary>
        /// Returns false at the first differing property. ShortcutHash compares by value and by
        /// case, so null and an empty string differ. Neither argument may be null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if ((first.GUID != second.GUID)) {
                return false;
            }
            if ((first.UserGUID != second.UserGUID)) {
                return false;
            }
            if ((first.ShortcutHash != second.ShortcutHash)) {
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
