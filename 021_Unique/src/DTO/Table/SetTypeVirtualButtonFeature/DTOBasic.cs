/*
 * Maps a SetTypeVirtualButtonFeature row to DTOBasic, with a shallow Copy, a field-by-field
 * IsMatch and a Query type whose GetHelper pairs the row with SchemaName. The row has no GUID
 * property and implements only IDTOBase.
 */
namespace Unique.DTO.Table.SetTypeVirtualButtonFeature {
    using System;
    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Utilities;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.CoreBase.DTO;
    
    
    /// <summary>
    /// The key is CodeGUID together with VirtualButtonGUID. The column is spelled CodeGUID, all
    /// capitals, and the attributes and SchemaDef all use that spelling.
    /// </summary>
    [Serializable()]
    [TableOrView("SetTypeVirtualButtonFeature")]
    [Unique.Lib.NPoco.TableName("SetTypeVirtualButtonFeature")]
    [Unique.Lib.NPoco.PrimaryKey("CodeGUID,VirtualButtonGUID")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : IDTOBase {
        
        [PrimaryKey()]
        [Column("VirtualButtonGUID")]
        [Unique.Lib.NPoco.Column("VirtualButtonGUID")]
        public System.Guid VirtualButtonGUID { get; set; }
        
        [PrimaryKey()]
        [Column("CodeGUID")]
        [Unique.Lib.NPoco.Column("CodeGUID")]
        public System.Guid CodeGUID { get; set; }
        
        [Column("Allow_As_Activator")]
        [Unique.Lib.NPoco.Column("Allow_As_Activator")]
        public bool AllowAsActivator { get; set; }
        
        [Column("Allow_As_Indicator")]
        [Unique.Lib.NPoco.Column("Allow_As_Indicator")]
        public bool AllowAsIndicator { get; set; }
        
        /// <summary>
        /// With only Guid and bool properties, the memberwise clone can be changed without
        /// affecting the original.
        /// </summary>
        public DTOBasic Copy() {
            return ((DTOBasic)(this.MemberwiseClone()));
        }
    }
    
    public class Compare {
        /// <summary>
        /// Returns false at the first difference, checking VirtualButtonGUID, then CodeGUID, then
        /// both flags. Neither argument may be null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if ((first.VirtualButtonGUID != second.VirtualButtonGUID)) {
                return false;
            }
            if ((first.CodeGUID != second.CodeGUID)) {
                return false;
            }
            if ((first.AllowAsActivator != second.AllowAsActivator)) {
                return false;
            }
            if ((first.AllowAsIndicator != second.AllowAsIndicator)) {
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
