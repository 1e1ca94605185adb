/*
 * Maps the SetTypeList view. SchemaDef lists its name and columns as constants, SchemaName returns
 * the same names with an optional "SetTypeList." prefix, and DTOBasic holds one row with matching
 * column attributes for both mapping layers. Query supplies the CommonQuery base typed to
 * DTOBasic.
 */
using System;
using System.Data.SqlClient;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SetTypeList {
    #region Schema defined as flat admin.
    public class SchemaDef {
        public const string TableOrViewName = "SetTypeList";

        public const string FdGUID = "GUID";
        public const string FdSetTypeName = "Set_Type_Name";
        public const string FdSetBySwitchGUID = "SetBySwitchGUID";
        public const string FdSwitchType = "SwitchType";
    }
    public class SchemaName {
        public string TableOrViewName() { return "SetTypeList"; }
        public string FnGUID(bool includeTableName = false) {
            var voReturned = "GUID";
            if (includeTableName) {
                voReturned = "SetTypeList." + voReturned;
            }

            return voReturned;
        }
        public string FnSetTypeName(bool includeTableName = false) {
            var voReturned = "Set_Type_Name";
            if (includeTableName) {
                voReturned = "SetTypeList." + voReturned;
            }

            return voReturned;
        }
        /// <summary>
        /// Returns "SetBySwitchGUID" by default, or "SetTypeList.SetBySwitchGUID" when
        /// includeTableName is true.
        /// </summary>
        public string FnSetBySwitchGUID(bool includeTableName = false) {
            var voReturned = "SetBySwitchGUID";
            if (includeTableName) {
                voReturned = "SetTypeList." + voReturned;
            }

            return voReturned;
        }
        public string FnSwitchType(bool includeTableName = false) {
            var voReturned = "SwitchType";
            if (includeTableName) {
                voReturned = "SetTypeList." + voReturned;
            }

            return voReturned;
        }
    }
    [Serializable]
    [TableOrView("SetTypeList")]
    [TableName("SetTypeList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Set_Type_Name")]
        [Unique.Lib.NPoco.Column("Set_Type_Name")]
        public string SetTypeName { get; set; }
        /// <summary>
        /// A plain Guid rather than Nullable, unlike SwitchGUID in the SetTypeBySwitchGUID view.
        /// This property therefore has no way to represent a missing value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SetBySwitchGUID")]
        [Unique.Lib.NPoco.Column("SetBySwitchGUID")]
        public System.Guid SetBySwitchGUID { get; set; }
        /// <summary>
        /// Held as a byte, so only values from 0 to 255 fit.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchType")]
        [Unique.Lib.NPoco.Column("SwitchType")]
        public byte SwitchType { get; set; }
        /// <summary>
        /// Shallow copy through MemberwiseClone. Every property is a value type or a string, which
        /// cannot be changed in place, so changing the copy's properties leaves the original as it
        /// was.
        /// </summary>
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
