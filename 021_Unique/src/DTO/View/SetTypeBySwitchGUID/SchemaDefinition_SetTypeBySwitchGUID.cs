/*
 * Maps the SetTypeBySwitchGUID view. SchemaDef gives its column names as constants, and SchemaName
 * returns the same names from methods that can prefix the view name. DTOBasic holds one row, with
 * each property tagged for both the Unique.Utilities.DTO.Reflection layer and the Unique.Lib.NPoco
 * layer. Query binds DTOBasic to CommonQuery and takes all its behaviour from that base.
 */
using System;
using System.Data.SqlClient;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SetTypeBySwitchGUID {
    #region Schema defined as flat admin.
    public class SchemaDef {
        public const string TableOrViewName = "SetTypeBySwitchGUID";

        public const string FdGUID = "GUID";
        public const string FdSetTypeName = "Set_Type_Name";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdHidden = "Hidden";
    }
    /// <summary>
    /// Each method builds and returns a new string on every call and keeps no state. The view-name
    /// prefix is written out in every method, so renaming the view means changing it here, in
    /// SchemaDef and in the attributes on DTOBasic.
    /// </summary>
    public class SchemaName {
        public string TableOrViewName() { return "SetTypeBySwitchGUID"; }
        public string FnGUID(bool includeTableName = false) {
            var voReturned = "GUID";
            if (includeTableName) {
                voReturned = "SetTypeBySwitchGUID." + voReturned;
            }

            return voReturned;
        }
        public string FnSetTypeName(bool includeTableName = false) {
            var voReturned = "Set_Type_Name";
            if (includeTableName) {
                voReturned = "SetTypeBySwitchGUID." + voReturned;
            }

            return voReturned;
        }
        public string FnSwitchGUID(bool includeTableName = false) {
            var voReturned = "SwitchGUID";
            if (includeTableName) {
                voReturned = "SetTypeBySwitchGUID." + voReturned;
            }

            return voReturned;
        }
        public string FnHidden(bool includeTableName = false) {
            var voReturned = "Hidden";
            if (includeTableName) {
                voReturned = "SetTypeBySwitchGUID." + voReturned;
            }

            return voReturned;
        }
    }
    [Serializable]
    [TableOrView("SetTypeBySwitchGUID")]
    [TableName("SetTypeBySwitchGUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        /// <summary>
        /// Both Column attributes on each property name the same column. If one were renamed
        /// without the other, the two mapping layers would read different columns into the same
        /// property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Set_Type_Name")]
        [Unique.Lib.NPoco.Column("Set_Type_Name")]
        public string SetTypeName { get; set; }
        /// <summary>
        /// Nullable, so a row whose SwitchGUID column is NULL reads back as null rather than as an
        /// empty Guid. Check HasValue before reading Value, or the read throws.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Nullable<System.Guid> SwitchGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Hidden")]
        [Unique.Lib.NPoco.Column("Hidden")]
        public bool Hidden { get; set; }
        public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    }
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {
        public Query() {
        }
    }
    #endregion
}
