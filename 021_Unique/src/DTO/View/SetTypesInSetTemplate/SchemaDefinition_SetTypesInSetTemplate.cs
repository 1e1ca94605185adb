/*
 * Maps the SetTypesInSetTemplate view. SchemaDef gives the view name and its seven column names as
 * constants, and SchemaName returns each name with an optional "SetTypesInSetTemplate." prefix.
 * DTOBasic holds one row; each property carries two Column attributes naming the same column, one
 * for each mapping layer. Query is CommonQuery typed to DTOBasic with an empty constructor, so its
 * behaviour comes entirely from that base.
 */
using System;
using System.Data.SqlClient;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SetTypesInSetTemplate {
    #region Schema defined as flat admin.
    /// <summary>
    /// Rows carry two distinct Guid columns, GUID and SetTypeGUID, and two name columns,
    /// Set_Name_In_Switch and Set_Type_Name. Every constant is a string, so mixing up a pair
    /// compiles without complaint.
    /// </summary>
    public class SchemaDef {
        public const string TableOrViewName = "SetTypesInSetTemplate";

        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdTemplateName = "Template_Name";
        public const string FdSetNameInSwitch = "Set_Name_In_Switch";
        public const string FdSetTypeGUID = "SetTypeGUID";
        public const string FdSetTypeName = "Set_Type_Name";
        public const string FdSetCategory = "Set_Category";
    }
    public class SchemaName {
        public string TableOrViewName() { return "SetTypesInSetTemplate"; }
        public string FnGUID(bool includeTableName = false) {
            var voReturned = "GUID";
            if (includeTableName) {
                voReturned = "SetTypesInSetTemplate." + voReturned;
            }

            return voReturned;
        }
        public string FnSwitchGUID(bool includeTableName = false) {
            var voReturned = "SwitchGUID";
            if (includeTableName) {
                voReturned = "SetTypesInSetTemplate." + voReturned;
            }

            return voReturned;
        }
        public string FnTemplateName(bool includeTableName = false) {
            var voReturned = "Template_Name";
            if (includeTableName) {
                voReturned = "SetTypesInSetTemplate." + voReturned;
            }

            return voReturned;
        }
        /// <summary>
        /// Returns "Set_Name_In_Switch", or "SetTypesInSetTemplate.Set_Name_In_Switch" when
        /// includeTableName is true.
        /// </summary>
        public string FnSetNameInSwitch(bool includeTableName = false) {
            var voReturned = "Set_Name_In_Switch";
            if (includeTableName) {
                voReturned = "SetTypesInSetTemplate." + voReturned;
            }

            return voReturned;
        }
        public string FnSetTypeGUID(bool includeTableName = false) {
            var voReturned = "SetTypeGUID";
            if (includeTableName) {
                voReturned = "SetTypesInSetTemplate." + voReturned;
            }

            return voReturned;
        }
        public string FnSetTypeName(bool includeTableName = false) {
            var voReturned = "Set_Type_Name";
            if (includeTableName) {
                voReturned = "SetTypesInSetTemplate." + voReturned;
            }

            return voReturned;
        }
        public string FnSetCategory(bool includeTableName = false) {
            var voReturned = "Set_Category";
            if (includeTableName) {
                voReturned = "SetTypesInSetTemplate." + voReturned;
            }

            return voReturned;
        }
    }
    [Serializable]
    [TableOrView("SetTypesInSetTemplate")]
    [TableName("SetTypesInSetTemplate")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        /// <summary>
        /// Nullable, so a NULL SwitchGUID in the view reads back as null. Test HasValue before
        /// using Value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Nullable<System.Guid> SwitchGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Template_Name")]
        [Unique.Lib.NPoco.Column("Template_Name")]
        public string TemplateName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Set_Name_In_Switch")]
        [Unique.Lib.NPoco.Column("Set_Name_In_Switch")]
        public string SetNameInSwitch { get; set; }
        /// <summary>
        /// SetTypeGUID is a plain Guid, unlike SwitchGUID above, so this property cannot express a
        /// missing value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SetTypeGUID")]
        [Unique.Lib.NPoco.Column("SetTypeGUID")]
        public System.Guid SetTypeGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Set_Type_Name")]
        [Unique.Lib.NPoco.Column("Set_Type_Name")]
        public string SetTypeName { get; set; }
        /// <summary>
        /// A byte, so SetCategory is limited to 0 through 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Set_Category")]
        [Unique.Lib.NPoco.Column("Set_Category")]
        public byte SetCategory { get; set; }
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a value type or a string, which
        /// cannot be changed in place, so the copy shares no changeable state with the original.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
    }
    /// <summary>
    /// The constructor is empty, so every query member comes from CommonQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {
        public Query() {
        }
    }
    #endregion
}
