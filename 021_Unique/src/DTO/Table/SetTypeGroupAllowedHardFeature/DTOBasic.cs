/*
 * Maps a SetTypeGroupAllowedHardFeature row to DTOBasic, with a shallow Copy, a field-by-field
 * IsMatch and a Query type whose GetHelper pairs the row with SchemaName. The row has no GUID
 * property, so unlike the single-key tables it implements only IDTOBase.
 */
namespace Unique.DTO.Table.SetTypeGroupAllowedHardFeature {
    using System;
    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Utilities;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.CoreBase.DTO;
    
    
    /// <summary>
    /// The key is the pair CodeGuid and SetTypeBySwitchGUID, both marked PrimaryKey below, so the
    /// two values together identify a row.
    /// </summary>
    [Serializable()]
    [TableOrView("SetTypeGroupAllowedHardFeature")]
    [Unique.Lib.NPoco.TableName("SetTypeGroupAllowedHardFeature")]
    [Unique.Lib.NPoco.PrimaryKey("CodeGuid,SetTypeBySwitchGUID")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : IDTOBase {
        
        [PrimaryKey()]
        [Column("SetTypeBySwitchGUID")]
        [Unique.Lib.NPoco.Column("SetTypeBySwitchGUID")]
        public System.Guid SetTypeBySwitchGUID { get; set; }
        
        [PrimaryKey()]
        [Column("CodeGuid")]
        [Unique.Lib.NPoco.Column("CodeGuid")]
        public System.Guid CodeGuid { get; set; }
        
        [Column("Allow_As_Activator")]
        [Unique.Lib.NPoco.Column("Allow_As_Activator")]
        public bool AllowAsActivator { get; set; }
        
        [Column("Allow_As_Indicator")]
        [Unique.Lib.NPoco.Column("Allow_As_Indicator")]
        public bool AllowAsIndicator { get; set; }
        
        /// <summary>
        /// Both Guids and both flags are value types, so the memberwise clone is fully separate
        /// from the original.
        /// </summary>
        public DTOBasic Copy() {
            return ((DTOBasic)(this.MemberwiseClone()));
        }
    }
    
    public class Compare {
        /// <summary>
        /// Compares the two key Guids first and then the two flags, returning false at the first
        /// difference. Neither argument may be null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if ((first.SetTypeBySwitchGUID != second.SetTypeBySwitchGUID)) {
                return false;
            }
            if ((first.CodeGuid != second.CodeGuid)) {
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
