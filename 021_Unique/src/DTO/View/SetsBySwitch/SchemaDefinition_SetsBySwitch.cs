/*
 * Maps the SetsBySwitch view. SchemaDef lists the view and column names as constants, and
 * SchemaName returns each name with or without a "SetsBySwitch." prefix. DTOBasic is the row type,
 * with each property marked for both mapping layers, and Query is CommonQuery typed to DTOBasic.
 */
using System;
using System.Data.SqlClient;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SetsBySwitch {
    #region Schema defined as flat admin.
    public class SchemaDef {
        public const string TableOrViewName = "SetsBySwitch";

        public const string FdGUID = "GUID";
        public const string FdSetTypeName = "Set_Type_Name";
        public const string FdSwitchType = "SwitchType";
    }
    public class SchemaName {
        public string TableOrViewName() { return "SetsBySwitch"; }
        public string FnGUID(bool includeTableName = false) {
            var voReturned = "GUID";
            if (includeTableName) {
                voReturned = "SetsBySwitch." + voReturned;
            }

            return voReturned;
        }
        public string FnSetTypeName(bool includeTableName = false) {
            var voReturned = "Set_Type_Name";
            if (includeTableName) {
                voReturned = "SetsBySwitch." + voReturned;
            }

            return voReturned;
        }
        /// <summary>
        /// FnSwitchType(true) yields "SetsBySwitch.SwitchType"; with the default false it yields
        /// "SwitchType".
        /// </summary>
        public string FnSwitchType(bool includeTableName = false) {
            var voReturned = "SwitchType";
            if (includeTableName) {
                voReturned = "SetsBySwitch." + voReturned;
            }

            return voReturned;
        }
    }
    [Serializable]
    [TableOrView("SetsBySwitch")]
    [TableName("SetsBySwitch")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Set_Type_Name")]
        [Unique.Lib.NPoco.Column("Set_Type_Name")]
        public string SetTypeName { get; set; }
        /// <summary>
        /// A byte, so SwitchType ranges from 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchType")]
        [Unique.Lib.NPoco.Column("SwitchType")]
        public byte SwitchType { get; set; }
        /// <summary>
        /// Shallow copy. The properties are a Guid, a string and a byte, none of which can be
        /// changed in place, so the copy and the original do not affect each other.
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
